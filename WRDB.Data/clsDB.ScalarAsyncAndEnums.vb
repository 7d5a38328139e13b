' Runs a scalar query asynchronously through overloads that each forward to the one taking a
' connection, -1 and a token, and declares enums for database kinds, statement failures, column
' types and cast types.
Option Strict On
Option Explicit On
Imports System.Data.Common
Imports System.Threading
Partial Public MustInherit Class clsDB
    Implements IDisposable

#Region "Database Queries (async)"

#Region "Scalar"

    <DebuggerStepThrough>
    Public Async Function ExecuteScalarAsync(SqlString As String, conn As DbConnection) As Task(Of Object)
        ' Unlike the other overloads, this one neither opens nor disposes conn, so the caller
        ' manages its state.
        Return Await ExecuteScalarAsync(SqlString, conn, -1, CancellationToken.None)
    End Function

    Public Async Function ExecuteScalarAsync(SqlString As String) As Task(Of Object)
        Using conn = CreateConnection()
            ' Awaiting inside Using keeps the connection open until the result arrives, and only
            ' then is it disposed.
            Await conn.OpenAsync()
            Return Await ExecuteScalarAsync(SqlString, conn, -1, CancellationToken.None)
        End Using
    End Function

    Public Async Function ExecuteScalarAsync(SqlString As String, ct As CancellationToken) As Task(Of Object)
        Using conn = CreateConnection()
            ' OpenAsync gets no token, so ct can cancel the query but not the open.
            Await conn.OpenAsync()
            Return Await ExecuteScalarAsync(SqlString, conn, -1, ct)
        End Using
    End Function

#End Region ' Scalar

    ''' <summary>
    ''' Members number from 0 in order, so Unknown is 10 and inserting a member shifts every later
    ''' value.
    ''' </summary>
    Public Enum enumDBType As Integer
        Access
        SQL_Server
        Oracle
        PostgreSQL
        ODBC
        SQLite
        DBase
        Excel
        Text
        CSV
        Unknown
        MySQL
        Firebird
        Firebird_Embedded
        Paradox
    End Enum

    ''' <summary>Results of ExecuteNonQuery that mark a failed statement: every failure returns -2 (LastException holds the cause).</summary>
    Public Enum enumExecuteErrors As Integer
        ''' <summary>
        ''' All three members equal -2, so the value alone cannot tell which operation failed.
        ''' </summary>
        CantCreateTable = -2
        CantDropTable = -2
        CantAlterTable = -2
    End Enum

    Public Enum enumColType As Integer
        [String]
        [Double]
        [Integer]
        [Boolean]
        [Date]
    End Enum

    Public Enum enumCastType As Integer
        String_
        Number
        DateTime
        Integer_
        Boolean_
    End Enum

#End Region ' Database Queries (async)

End Class
