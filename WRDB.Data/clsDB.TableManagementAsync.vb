' Async table-management members of the partial database class: index checks, renaming tables and
' views, bulk-saving a DataTable, and multi-table existence checks. The rename methods choose SQL
' by DatabaseType and treat any ExecuteNonQueryAsync result other than the matching error value as
' success. SaveTableAsync drops and recreates the target table, then writes each row as a literal
' INSERT inside one transaction, rolling back on cancellation.
Imports Microsoft.Extensions.AI
Imports System.Data.Common
Imports System.IO.Compression
Imports System.Text
Imports System.Threading
Imports WRDB.Data.Arrays

Partial Public MustInherit Class clsDB
    Implements IDisposable

#Region "Table management"

    ''' <summary>
    ''' Checks if a table has an index.
    ''' </summary>
    ''' <param name="TableName">The name of the table to interrogate.</param>
    ''' <returns>Returns TRUE if the table is indexed.</returns>
    Public Async Function IsTableIndexedAsync(TableName As String) As Task(Of Boolean)
        ' True only when GetIndexListAsync returns at least one entry; an empty list gives False.
        Return (Await GetIndexListAsync(TableName)).Count > 0
    End Function

    Public Overridable Async Function RenameTableAsync(OldName As String, NewName As String) As Task(Of Boolean)

        Try

            ' Or does not short-circuit, so both existence checks always run; the database is
            ' untouched when the target exists or the source is missing.
            If Await TableExistsAsync(NewName) Or Not Await TableExistsAsync(OldName) Then Return False 'Can't rename to a table that already exists.

            Select Case DatabaseType

                Case enumDBType.SQL_Server

                    'SQL-Server -----------------------
                    'sp_rename works fine here.
                    Return (Await ExecuteNonQueryAsync($"sp_RENAME '{OldName.Replace("'", "''")}','{NewName.Replace("'", "''")}'") <> enumExecuteErrors.CantAlterTable)

                Case enumDBType.Access

                    'Access --------------------------
                    'Sadly, Access doesn't support RENAME TABLE, so take some work around measures.
                    If Await ExecuteNonQueryAsync($"SELECT * INTO {AddBrackets(NewName)} FROM {AddBrackets(OldName)}") = enumExecuteErrors.CantCreateTable Then Return False
                    ' The copy is made by SELECT INTO. The drop's outcome is not checked, so True
                    ' follows whenever the copy was not reported as CantCreateTable.
                    Await DropTableAsync(OldName)

                    Return True

                Case Else

                    'MYSQL, MariaDB, OleDB, ODBC ----------------------
                    Return (Await ExecuteNonQueryAsync($"ALTER TABLE {OldName} RENAME TO {NewName}") <> enumExecuteErrors.CantAlterTable)

            End Select


        Catch ex As Exception
            ' The exception is recorded and rethrown, so callers still see it while LastException
            ' keeps it for later inspection.
            LastException = ex
            Throw
        Finally

            ' Runs on every exit path, including the early False return and a rethrown exception.
            ResetSchema()

        End Try

    End Function

    Public Overridable Async Function RenameViewAsync(OldName As String, NewName As String) As Task(Of Boolean)
        If Await TableExistsAsync(NewName) Or Not Await TableExistsAsync(OldName) Then Return False
        ' Here ResetSchema runs before the rename is attempted, whereas RenameTableAsync calls it
        ' afterwards in Finally.
        ResetSchema()

        Select Case DatabaseType

            Case enumDBType.Access, enumDBType.SQLite
                ' These providers throw instead of returning False.
                Throw New Exception("Unable to rename views using this data provider.")

            Case enumDBType.SQL_Server

                'Tested on MS SQL Server
                Return (Await ExecuteNonQueryAsync($"sp_RENAME '{OldName.Replace("'", "''")}','{NewName.Replace("'", "''")}'") <> enumExecuteErrors.CantAlterTable)

            Case Else

                'Tested on MariaDB and MySQL
                Return (Await ExecuteNonQueryAsync($"ALTER TABLE {OldName} RENAME TO {NewName}") <> enumExecuteErrors.CantAlterTable)

        End Select

    End Function

    Public Overridable Async Function RepairDatabaseAsync(prog As IProgress(Of clsProgress), ct As CancellationToken, Optional Interactive As Boolean = False) As Task(Of Boolean)
        Return Await Task.Run(Function() As Boolean
                                  ' The base implementation always faults the returned task with
                                  ' DbSqlException; only an override can offer a real repair.
                                  Throw New DbSqlException("This data provider does not include a means to perform database compaction or repair. This function is provided by the database administrator using separate tools.")
                              End Function)
    End Function

    ''' <summary>
    ''' NB This will delete the table if it already exists.
    ''' </summary>
    Public Async Function SaveTableAsync(TableName As String, dt As DataTable, progress As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)

        'NB After using this procedure it's necessary to link the table again if using MS Access or Jet. 
        '   dbs.Close() in the calling procedure may be necessary for this to be possible.

        'Delete the original table if it already exists.
        Await DropTableAsync(TableName)

        ' By this point any existing table has already been dropped, so a False here does not
        ' restore the old data.
        If Not Await CreateTableAsync(TableName, dt) Then Return False

        'Dump all data here
        Using dbs = CreateConnection()

            ' The connection and the inserts below run synchronously despite the async signature.
            dbs.Open()

            Using trn = dbs.BeginTransaction()

                Dim cmd = dbs.CreateCommand

                cmd.Transaction = trn : cmd.Connection = dbs

                For r = 0 To dt.Rows.Count - 1

                    Dim a As New StringBuilder(String.Format("INSERT INTO {0} VALUES (", FullTableName(TableName)))

                    For Each dc As DataColumn In dt.Columns

                        ' When IsPrimaryKeyRequired() is False, a RECID column is skipped
                        ' entirely, including its separating comma.
                        If dc.ColumnName.ToUpper = "RECID" And IsPrimaryKeyRequired() = False Then GoTo LoopEnd

                        ' A comma is added only when the builder does not still end in the opening
                        ' parenthesis, so the first value follows "(" directly.
                        If a.ToString.EndsWith("(") = False Then a.Append(",")

                        If dc.DataType Is GetType(String) Then
                            ' A null string cell is written as NULL rather than ''.
                            If dt.Rows(r).IsNull(dc) Then
                                a.Append("NULL")
                            Else
                                ' Embedded quotes are doubled: it's becomes 'it''s'.
                                a.Append(String.Format("'{0}'", dt.Rows(r).Item(dc).ToString.Replace("'", "''")))
                            End If
                        ElseIf dc.DataType Is GetType(Date) Then
                            If dt.Rows(r).IsNull(dc) Then
                                a.Append("NULL")
                            Else
                                a.Append(SQLDateTime(dt.Rows(r).Item(dc)))
                            End If
                        ElseIf dc.DataType Is GetType(Boolean) Then
                            If dt.Rows(r).IsNull(dc) Then
                                a.Append("NULL")
                            Else
                                ' Booleans are stored as 1 or 0.
                                a.Append(String.Format("{0}", IIf(CBool(dt.Rows(r).Item(dc)) = True, 1, 0)))
                            End If
                        Else
                            ' Any other type is converted to Single and Double for the NaN test,
                            ' so Double.NaN is written as NULL, while 5 passes through unchanged.
                            If dt.Rows(r).IsNull(dc) OrElse Single.IsNaN(CSng(dt.Rows(r).Item(dc))) OrElse Double.IsNaN(CDbl(dt.Rows(r).Item(dc))) Then
                                a.Append("NULL")
                            Else
                                ' Invariant culture keeps 1.5 from being written as 1,5 under
                                ' locales that use a decimal comma.
                                a.Append(String.Format(Globalization.CultureInfo.InvariantCulture, "{0}", dt.Rows(r).Item(dc)))
                            End If
                        End If

LoopEnd:
                    Next

                    a.Append(")")

                    cmd.CommandText = a.ToString

                    ' A row that affects nothing ends the save with False and without committing
                    ' the transaction.
                    If cmd.ExecuteNonQuery = 0 Then
                        Return False
                    End If

                    ' Cancellation is checked after each row's insert; the rollback discards every
                    ' row inserted so far, but the newly created table remains.
                    If ct.IsCancellationRequested Then

                        trn.Rollback()
                        Return False

                    End If

                Next

                trn.Commit()

            End Using
        End Using

        Return True

    End Function

    Public Async Function TableExistsAsync(TableNames() As String) As Task(Of Boolean)

        Dim dt = Await GetTableListAsync()

        For Each k In TableNames
            ' Each name passes through TableName and then Proper before the lookup, so all names
            ' must match in that form; an empty array returns True.
            If Not dt.Contains(Proper(TableName(k))) Then Return False
        Next

        Return True

    End Function

#End Region

End Class
