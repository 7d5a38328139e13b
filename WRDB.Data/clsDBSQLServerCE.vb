Imports System.Data.SqlServerCe
''' <summary>
''' SQL Server CE backend, where DataSource is the .sdf file path and Password protects that file.
''' </summary>
Public Class clsDBSQLServerCE
    Inherits clsDB
    Public Overrides Function Clone() As clsDB
        Dim tmp As clsDB = New clsDBSQLServerCE
        Me.CloneSelf(tmp)
        Clone = tmp
    End Function
    Public Overrides Function CommandBuilder(ByVal da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommandBuilder
        Return New System.Data.SqlServerCe.SqlCeCommandBuilder(CType(da, SqlCeDataAdapter))
    End Function
    Public Overrides Function DataAdapter(ByVal SqlString As String) As System.Data.Common.DbDataAdapter
        If Connection Is Nothing Then
            DataAdapter = Nothing
        Else
            DataAdapter = New System.Data.SqlServerCe.SqlCeDataAdapter(SqlString, CType(Connection, SqlCeConnection))
        End If
    End Function
    ''' <summary>
    ''' The same six CLR types are accepted as in the Firebird class, and any other type throws.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As System.Data.Common.DbCommand, ByVal ParameterName As String, ByVal DataType As Type, Optional ByVal Size As Integer = 0) As System.Data.Common.DbParameter
        If Connection Is Nothing Then
            Parameter = Nothing
        Else
            Dim SSType As SqlDbType
            If DataType Is GetType(System.String) Then
                SSType = SqlDbType.NVarChar
            ElseIf DataType Is GetType(Date) Then
                SSType = SqlDbType.DateTime
            ElseIf DataType Is GetType(System.Double) Then
                SSType = SqlDbType.Float
            ElseIf DataType Is GetType(System.Int32) Then
                SSType = SqlDbType.Int
            ElseIf DataType Is GetType(System.Boolean) Then
                SSType = SqlDbType.Bit
            ElseIf DataType Is GetType(System.Int16) Then
                SSType = SqlDbType.SmallInt
            Else
                Throw New ApplicationException("Invalid type passed to Parameter")
            End If
            Dim prm As SqlCeParameter = CType(Command.CreateParameter, SqlCeParameter)
            With prm
                .ParameterName = ParameterName
                .SqlDbType = SSType
                If Size > 0 Then .Size = Size
                .Value = DBNull.Value
            End With
            Parameter = prm
        End If

    End Function
    ''' <summary>
    ''' The connection is opened once only to check the file format, then closed again, so callers
    ''' receive it closed.
    ''' </summary>
    Public Overrides Sub CreateConnection()
        Try
            Dim cs As New SqlCeConnectionStringBuilder

            cs.DataSource = DataSource
            cs.Password = Password
            ' 4GB is a good limit for SQLCE4, even if the theoretical limit is 10GB, 2GB is the limit for SQLCE1 and SQLCE2

            Connection = New SqlCeConnection(cs.ConnectionString & ";Max Database Size = 4000")

            ' Try to open the database. If the database is invalid (happens when
            ' SQL Storage transitioned from SQLCE1 to SQLCE2, because the SDF layout
            ' between the two versions is significantly different), then
            ' we run the upgrade process on it to convert it to a
            ' SQLCE2 format. This is a lossless operation that can NOT be downgraded

            Try
                Connection.Open()
            Catch ex As SqlServerCe.SqlCeInvalidDatabaseFormatException
                ' need to upgrade database
                Dim SQLCE As New SqlCeEngine(cs.ConnectionString)
                ' The file is upgraded in place, and the catch below lets the method return
                ' normally afterwards.
                SQLCE.Upgrade()
                SQLCE.Dispose()
            Catch ex As SqlServerCe.SqlCeException
                ' A missing file is not an error here, because the caller is expected to create
                ' the database with CreateDatabase.
                If ex.Message.Contains("cannot be found") Then
                    ' Ignore this and return just a connection. The calling process will try
                    ' to conjure the database up
                    Return
                Else
                    Throw
                End If
            Finally
                ' This runs on every path, including the early Return, so Connection is never left
                ' open.
                Connection.Close()
            End Try

            cs = Nothing

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' The file is created at DataSource, and DatabaseName is used only in the error message.
    ''' </summary>
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Dim cs As New SqlCeConnectionStringBuilder

        cs.DataSource = DataSource
        cs.Password = Password

        Try
            Using SQLCE As New SqlCeEngine(cs.ConnectionString)
                SQLCE.CreateDatabase()
            End Using
            CreateDatabase = True
        Catch ex As Exception
            Throw New ApplicationException("Unable to create SQL Server CE database: " & DatabaseName, ex)
        End Try
    End Function
End Class
