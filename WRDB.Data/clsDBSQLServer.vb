' Supplies the SqlClient objects behind clsDB and can also create a database on the server.
' Connections use Windows authentication when no user name is set, and a SQL login otherwise.
' CreateDatabase reuses the connection string from CreateConnection but points it at master,
' because the new database does not exist yet. The factory methods cast their arguments to
' SqlClient types, so they expect objects made by this class.
Imports System.Data.Common
Imports System.Data.SqlClient

''' <summary>
''' SQL Server implementation of clsDB, using SqlClient objects. DataSource is the server (instance) name; with no user name the
''' Windows login is used.
''' </summary>
Public Class clsDBSQLServer
    Inherits WRDB.Data.clsDB

    Public Overrides Function Clone() As clsDB
        Dim newDB As clsDB = New clsDBSQLServer
        Me.CloneSelf(newDB)
        Return newDB
    End Function

    Public Overrides Function CreateCommand(SqlString As String, Connection As DbConnection) As DbCommand
        Return New SqlCommand(SqlString, CType(Connection, SqlConnection))
    End Function

    Public Overrides Function CreateCommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        ' The adapter must be a SqlDataAdapter; any other adapter fails the cast.
        Return New SqlCommandBuilder(CType(da, SqlDataAdapter))
    End Function

    Public Overrides Function CreateDataAdapter(SqlString As String, Connection As DbConnection) As DbDataAdapter
        Return New SqlDataAdapter(SqlString, CType(Connection, SqlConnection))
    End Function

    Public Overrides Function CreateDataAdapter(Command As DbCommand) As DbDataAdapter
        Return New SqlDataAdapter(CType(Command, SqlCommand))
    End Function

    Public Overrides Function Parameter(ByRef Command As DbCommand, ParameterName As String, DataType As Type, Optional Size As Integer = 0) As DbParameter
        ' Unlike the Oracle mapping, Single and Boolean get their own types (Real and Bit).
        ' Strings go as NVarChar, so Unicode text keeps its characters.
        Dim SqlDt As SqlDbType
        If DataType Is GetType(String) Then
            SqlDt = SqlDbType.NVarChar
        ElseIf DataType Is GetType(Date) Then
            SqlDt = SqlDbType.DateTime
        ElseIf DataType Is GetType(Double) Then
            SqlDt = SqlDbType.Float
        ElseIf DataType Is GetType(Single) Then
            SqlDt = SqlDbType.Real
        ElseIf DataType Is GetType(Integer) Then
            SqlDt = SqlDbType.Int
        ElseIf DataType Is GetType(Int16) Then
            SqlDt = SqlDbType.SmallInt
        ElseIf DataType Is GetType(Boolean) Then
            SqlDt = SqlDbType.Bit
        ElseIf DataType Is GetType(Byte()) Then
            SqlDt = SqlDbType.VarBinary
        Else
            Throw New ApplicationException("Invalid type passed to Parameter")
        End If

        ' The parameter is built from the command's CreateParameter and returned without being
        ' added to Command.Parameters.
        Dim prm As SqlParameter = DirectCast(Command.CreateParameter, SqlParameter)
        With prm
            .ParameterName = ParameterName
            .SqlDbType = SqlDt
            If Size > 0 Then .Size = Size
            .Value = DBNull.Value
        End With
        Return prm
    End Function

    Public Overrides Function CreateConnection() As DbConnection
        Dim csb As New SqlConnectionStringBuilder
        With csb
            .DataSource = Me.DataSource
            ' With no database name, the login's default database is used.
            If Me.DatabaseName <> "" Then .InitialCatalog = Me.DatabaseName
            ' A null or empty user name means Windows authentication, and Password is then
            ' ignored.
            If String.IsNullOrEmpty(Me.UserName) Then
                .IntegratedSecurity = True
            Else
                .UserID = Me.UserName
                .Password = Me.Password
            End If
            ' The connect timeout follows CommandTimeout but is never below 5 seconds: a
            ' CommandTimeout of 0 gives 5, and 30 gives 30.
            .ConnectTimeout = Math.Max(Me.CommandTimeout, 5)
        End With
        Return New SqlConnection(csb.ConnectionString)
    End Function

    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        ' A database name can't be sent as a parameter, so it is checked before it is joined into
        ' the SQL text. It must start with a letter or underscore and go on with letters, digits,
        ' _, $, @ or #. "Lake_2" passes, while "My Db" throws ArgumentException before any
        ' connection is opened.
        If Not Text.RegularExpressions.Regex.IsMatch(DatabaseName, "^[\p{L}_][\p{L}\p{N}_$@#]*$") Then
            Throw New ArgumentException("Invalid database name: " + DatabaseName)
        End If
        ' Keeps the server, credentials and timeout from CreateConnection but sets the catalog to
        ' master.
        Dim csb As New SqlConnectionStringBuilder(CreateConnection.ConnectionString) With {.InitialCatalog = "master"}
        Try
            Using conn As New SqlConnection(csb.ConnectionString), cmd As New SqlCommand("CREATE DATABASE " & DatabaseName, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Throw New ApplicationException("Unable to create SQL Server database: " + DatabaseName, ex)
        End Try
    End Function

End Class
