' Lists the database's views and probes whether the current login can create, rename and drop
' tables. View names come from the connection's "Views" schema collection, which is cached in
' Schema_Views and reused on later calls. The permission probe runs a fixed sequence of DDL on the
' scratch tables TEMP_WRDB1 and TEMP_WRDB2 and reports failure as soon as a step returns its
' matching error code.
Imports System.Threading.Tasks.Task
Partial Public MustInherit Class clsDB
    Implements IDisposable

    ''' <summary>
    ''' Contains no Await, so it completes synchronously. Schema_Views is fetched only when it is
    ''' Nothing, so a stale cache persists until something clears it.
    ''' </summary>
    Public Overridable Async Function GetViewListAsync() As Task(Of List(Of String))
        Dim Result As New List(Of String)
        LastException = Nothing

        If dbType = enumDBType.SQL_Server Then
            If Schema_Views Is Nothing Then
                Using objConn As System.Data.Common.DbConnection = CreateConnection()
                    objConn.Open()
                    Schema_Views = objConn.GetSchema("Views")
                End Using
            End If

        ElseIf dbType = enumDBType.Excel Or dbType = enumDBType.CSV Or dbType = enumDBType.DBase Or dbType = enumDBType.Text Then
            ' File-based sources return an empty list before the cache is read, so their
            ' Schema_Views is never used here.
            Return New List(Of String)
        ElseIf dbType = enumDBType.Oracle Then
            If Schema_Views Is Nothing Then
                Using objConn As System.Data.Common.DbConnection = CreateConnection()
                    objConn.Open()
                    ' Restricts the Views collection by the upper-cased user name, so only views
                    ' in that user's schema are returned.
                    Schema_Views = objConn.GetSchema("Views", {UserName.ToUpper})
                End Using
            End If
        Else
            ' PostgreSQL and connections without a database name fall through to an unrestricted
            ' query.
            If dbDatabaseName <> "" AndAlso dbType <> enumDBType.PostgreSQL Then
                If Schema_Views Is Nothing Then
                    Using objConn As System.Data.Common.DbConnection = CreateConnection()
                        objConn.Open()
                        Schema_Views = objConn.GetSchema("Views", {dbDatabaseName})
                    End Using
                End If
            Else
                If Schema_Views Is Nothing Then
                    Using objConn As System.Data.Common.DbConnection = CreateConnection()
                        objConn.Open()
                        Schema_Views = objConn.GetSchema("Views")
                    End Using
                End If
            End If
        End If

        Dim sCol As String = ""

        ' Oracle's Views collection names its view column differently from the other providers.
        Select Case dbType
            Case enumDBType.Oracle
                sCol = "View_Name"
            Case Else
                sCol = "Table_Name"
        End Select

        For Each row As DataRow In Schema_Views.Rows
            Dim View As String = row(sCol)
            Dim ViewOwner As String = ""
            ' Rows whose Table_Schema is SYS (any case) are skipped; when the column is absent,
            ' the owner stays empty and every row is kept.
            If Schema_Views.Columns.Contains("Table_Schema") Then ViewOwner = modCommon.TestNull(row("Table_Schema"), "")
            If Not ViewOwner.Equals("SYS", StringComparison.OrdinalIgnoreCase) Then
                Result.Add(Proper(View))
            End If
        Next

        Return Result
    End Function

    ''' <summary>
    ''' Database types other than SQL Server, Oracle, Access and MySQL are reported as permitted
    ''' without any test.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Public Async Function HasTablePermissionsAsync() As Task(Of Boolean)
        Select Case dbType
            Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Access, enumDBType.MySQL

                ResetSchema()

                ' Leftover scratch tables from an earlier interrupted probe are dropped first, so
                ' the CREATE below does not collide with them.
                If Await TableExistsAsync("TEMP_WRDB1") Then
                    If Await ExecuteNonQueryAsync(String.Format("DROP TABLE {0}", "TEMP_WRDB1")) = enumExecuteErrors.CantDropTable Then
                        Return False
                    End If
                End If

                If Await TableExistsAsync("TEMP_WRDB2") Then
                    If Await ExecuteNonQueryAsync(String.Format("DROP TABLE {0}", "TEMP_WRDB2")) = enumExecuteErrors.CantDropTable Then
                        Return False
                    End If
                End If
                ' Only the specific error code counts as a failure; any other result lets the
                ' probe continue.
                If Await ExecuteNonQueryAsync(String.Format("CREATE TABLE {0} (TestCol VARCHAR(255))", "TEMP_WRDB1")) = enumExecuteErrors.CantCreateTable Then Return False 'Permissions failure

                Select Case dbType
                    Case enumDBType.SQL_Server
                        ' SQL Server renames through sp_RENAME; the other three types use ALTER
                        ' TABLE ... RENAME TO.
                        If Await ExecuteNonQueryAsync(String.Format("sp_RENAME '{0}','{1}'", "TEMP_WRDB1", "TEMP_WRDB2")) = enumExecuteErrors.CantAlterTable Then 'Permissions failure
                            Return False
                        End If
                    Case Else
                        If Await ExecuteNonQueryAsync(String.Format("ALTER TABLE {0} RENAME TO {1}", "TEMP_WRDB1", "TEMP_WRDB2")) = enumExecuteErrors.CantAlterTable Then 'Permissions failure
                            Return False
                        End If
                End Select

                ' Called again because the rename has changed which scratch tables exist before
                ' the final cleanup checks.
                ResetSchema()
                If Await TableExistsAsync("TEMP_WRDB1") Then
                    If Await ExecuteNonQueryAsync(String.Format("DROP TABLE {0}", "TEMP_WRDB1")) = enumExecuteErrors.CantDropTable Then
                        Return False
                    End If
                End If

                If Await TableExistsAsync("TEMP_WRDB2") Then
                    If Await ExecuteNonQueryAsync(String.Format("DROP TABLE {0}", "TEMP_WRDB2")) = enumExecuteErrors.CantDropTable Then
                        Return False
                    End If
                End If

                Return True
            Case Else
                Return True
        End Select

    End Function

End Class
