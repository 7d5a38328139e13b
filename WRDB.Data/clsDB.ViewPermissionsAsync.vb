Imports System.Data.Common
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public MustInherit Class clsDB
    Implements IDisposable

    'Checks to see if the user has proper view permissions and Create permission in the database
    'NOTE: These are determined by whether the user can create temporary views
    <DebuggerStepThrough>
    Async Function HasViewPermissionsAsync() As Task(Of Boolean)
        Const viewName As String = "TEMP_WRDBView"
        Dim target As String

        Select Case dbType
            Case enumDBType.Access, enumDBType.ODBC,
                 enumDBType.SQLite, enumDBType.Oracle
                'Use existing tables for testing view permissions.
                If Await ViewExistsAsync(viewName) Then
                    ' A view left from an earlier run would make CREATE fail on the name, so it is
                    ' dropped first. A result of -2 counts as failure throughout.
                    If Await ExecuteNonQueryAsync($"DROP VIEW {viewName}", CancellationToken.None) = enumExecuteErrors.CantDropTable Then
                        Return False
                    End If
                End If

                'Just grab the first table
                Dim tables = Await GetTableListAsync()
                If tables.Count = 0 Then
                    'No table to test the permissions with
                    Return False
                Else
                    target = tables(0)
                End If
            Case Else
                'For other types we always get permission
                Return True
        End Select

        ' Only the tested database types reach here, so target is always set. If the DROP fails,
        ' the test view stays and the next call drops it first.
        If Await ExecuteNonQueryAsync($"CREATE VIEW {viewName} AS (SELECT * FROM {target})", CancellationToken.None) = enumExecuteErrors.CantCreateTable Then
            Return False
        ElseIf Await ExecuteNonQueryAsync($"DROP VIEW {viewName}", CancellationToken.None) = enumExecuteErrors.CantDropTable Then
            Return False
        End If
        Return True
    End Function

End Class
