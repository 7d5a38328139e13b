' Provides DuckDB versions of the database objects that DatabaseBase works with: connections,
' commands, adapters, command builders and parameters. Adapters and command builders come from the
' DuckDB builder classes in this project, and the rest come from the DuckDB.NET library. It can
' also attach a database file and list the tables or views that are not internal, with a
' synchronous and an asynchronous version of each.
Imports System.Data.Common
Imports DuckDB.NET.Data

Public Class DuckDbDatabase
    Inherits DatabaseBase

    Sub New()
        MyBase.New()
    End Sub

    Public Overrides Function Clone() As DatabaseBase
        ' Creates a new instance and has CloneSelf fill it from this object, so the copy stays a
        ' DuckDbDatabase.
        Dim db As DatabaseBase = New DuckDbDatabase
        CloneSelf(db)
        Return db
    End Function

    Public Overrides Function CreateCommand(SqlString As String, Connection As DbConnection) As DbCommand
        Return New DuckDBCommand(SqlString, DirectCast(Connection, DuckDBConnection))
    End Function

    Public Overrides Function CreateCommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        Return New WRDB.Data.DuckDB.NET.Data.DuckDBCommandBuilder(DirectCast(da, WRDB.Data.DuckDB.NET.Data.DuckDBDataAdapter))
    End Function

    Public Overrides Function CreateDataAdapter(SqlString As String, Connection As DbConnection) As DbDataAdapter
        Return New WRDB.Data.DuckDB.NET.Data.DuckDBDataAdapter(SqlString, DirectCast(Connection, DuckDBConnection))
    End Function

    Public Overrides Function CreateDataAdapter(Command As DbCommand) As DbDataAdapter
        Return New WRDB.Data.DuckDB.NET.Data.DuckDBDataAdapter(DirectCast(Command, DuckDBCommand))
    End Function

    ''' <summary>
    ''' Maps the supported CLR types to DbType. Any other type throws before a parameter is created.
    ''' The new parameter starts with a DBNull value, so callers must set Value themselves.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As DbCommand,
                ParameterName As String, DataType As Type, Optional Size As Integer = 0) As DbParameter
        Dim p As Object
        Dim dty As Data.DbType

        If DataType Is GetType(String) Then
            dty = Data.DbType.String
        ElseIf DataType Is GetType(DateTime) Then
            dty = Data.DbType.DateTime
        ElseIf DataType Is GetType(Double) Then
            dty = Data.DbType.Double
        ElseIf DataType Is GetType(Integer) Then
            dty = Data.DbType.Int32
        ElseIf DataType Is GetType(Boolean) Then
            dty = Data.DbType.Boolean
        ElseIf DataType Is GetType(Short) Then
            dty = Data.DbType.Int16
        ElseIf DataType Is GetType(Byte()) Then
            dty = Data.DbType.Binary
            ' Byte arrays ignore the Size that was passed and use Integer.MaxValue, so binary
            ' values of any length fit.
            Size = Integer.MaxValue
        Else
            Throw New ApplicationException("Invalid type passed to Parameter")
        End If

        p = Command.CreateParameter
        ' p is typed Object, so these property sets are resolved at run time on the provider's
        ' parameter.
        With p
            .ParameterName = ParameterName
            .DbType = dty
            .Size = Size
            .Value = DBNull.Value
        End With
        Return p
    End Function

    Public Overrides Function CreateConnection() As DbConnection
        ' Builds the connection string from the DataSource property alone.
        Dim csb As New DuckDBConnectionStringBuilder With {
            .DataSource = $"{DataSource}"
        }
        Return New DuckDBConnection(csb.ConnectionString)
    End Function

    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Try
            ' Single quotes are doubled so the name stays one SQL literal: O'Brien.db becomes
            ' 'O''Brien.db'. The method returns True only if the statement runs, and any error is
            ' rethrown.
            ExecuteNonQuery($"ATTACH IF NOT EXISTS '{Replace(DatabaseName, "'", "''")}'")
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function GetTable_ViewList(IsTable As Boolean) As List(Of String)
        Dim ls As New List(Of String)
        ' Builds either "SELECT table_name FROM duckdb_tables WHERE NOT internal" or "SELECT view_name FROM
        ' duckdb_views WHERE NOT internal". Each name goes through Proper before it is added.
        Using reader As DbDataReader = ExecuteReader($"SELECT {IIf(IsTable, "table", "view")}_name FROM duckdb_{IIf(IsTable, "tables", "views")} WHERE NOT internal")
            ' The null-conditional means that if no reader comes back, the loop is skipped and an
            ' empty list is returned.
            While reader?.Read
                ls.Add(Proper(reader.GetString(0)))
            End While
            Return ls
        End Using
    End Function

    ''' <summary>
    ''' Returns a list of Tables in a database
    ''' </summary>
    ''' <returns>List(Of String)</returns>
    Public Overrides Function GetTableList() As List(Of String)
        Return GetTable_ViewList(True)
    End Function

    ''' <summary>
    ''' Returns a list of views in a database
    ''' </summary>
    ''' <returns>List(Of String)</returns>
    Public Overrides Function GetViewList() As List(Of String)
        Return GetTable_ViewList(False)
    End Function

    Public Overrides Async Function GetTableListAsync() As Task(Of List(Of String))
        Return Await GetTable_ViewListAsync(True)
    End Function

    Public Overrides Async Function GetViewListAsync() As Task(Of List(Of String))
        Return Await GetTable_ViewListAsync(False)
    End Function

    Private Async Function GetTable_ViewListAsync(IsTable As Boolean) As Task(Of List(Of String))
        Dim ls As New List(Of String)
        ' Runs the same query as the synchronous version, but gets the reader asynchronously.
        Using reader As DbDataReader = Await ExecuteReaderAsync($"SELECT {IIf(IsTable, "table", "view")}_name FROM duckdb_{IIf(IsTable, "tables", "views")} WHERE NOT internal", Nothing, -1)
            While reader?.Read
                ls.Add(Proper(reader.GetString(0)))
            End While
            Return ls
        End Using
    End Function

End Class
