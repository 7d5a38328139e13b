' Supplies the Oracle managed-provider objects behind clsDB, so callers can build commands,
' adapters, command builders, typed parameters and connections through the System.Data.Common base
' types. The methods cast the connection and command they are given to the Oracle types, so those
' must have come from this class.
Imports System.Data.Common
Imports Oracle.ManagedDataAccess.Client

''' <summary>
''' Oracle implementation of clsDB, using the Oracle managed data provider. DataSource is the TNS name or "host:port/service".
''' </summary>
Public Class clsDBOracle
    Inherits WRDB.Data.clsDB

    Public Overrides Function Clone() As clsDB
        ' The copy is a new clsDBOracle handed to the base CloneSelf, so it keeps these Oracle
        ' factory methods.
        Dim newDB As clsDB = New clsDBOracle
        Me.CloneSelf(newDB)
        Return newDB
    End Function

    Public Overrides Function CreateCommand(SqlString As String, Connection As DbConnection) As DbCommand
        Return New OracleCommand(SqlString, CType(Connection, OracleConnection))
    End Function

    Public Overrides Function CreateCommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        Return New OracleCommandBuilder(da)
    End Function

    Public Overrides Function CreateDataAdapter(SqlString As String, Connection As DbConnection) As DbDataAdapter
        Return New OracleDataAdapter(SqlString, Connection)
    End Function

    Public Overrides Function CreateDataAdapter(Command As DbCommand) As DbDataAdapter
        Return New OracleDataAdapter(Command)
    End Function

    Public Overrides Function Parameter(ByRef Command As DbCommand, ParameterName As String, DataType As Type, Optional Size As Integer = 0) As DbParameter
        ' Single is widened to Double and Boolean shares Int16; any other type, such as Long or
        ' Decimal, throws before a parameter is made.
        Dim OraDt As OracleDbType
        If DataType Is GetType(String) Then
            OraDt = OracleDbType.Varchar2
        ElseIf DataType Is GetType(Date) Then
            OraDt = OracleDbType.TimeStamp
        ElseIf DataType Is GetType(Double) OrElse DataType Is GetType(Single) Then
            OraDt = OracleDbType.Double
        ElseIf DataType Is GetType(Integer) Then
            OraDt = OracleDbType.Int32
        ElseIf DataType Is GetType(Int16) OrElse DataType Is GetType(Boolean) Then
            OraDt = OracleDbType.Int16
        ElseIf DataType Is GetType(Byte()) Then
            OraDt = OracleDbType.Blob
        Else
            Throw New ApplicationException("Invalid type passed to Parameter")
        End If

        ' The command's own CreateParameter is cast to OracleParameter, so Command must be an
        ' OracleCommand. The parameter is returned but not added to Command.Parameters.
        Dim prm As OracleParameter = DirectCast(Command.CreateParameter, OracleParameter)
        With prm
            .ParameterName = ParameterName
            .OracleDbType = OraDt
            ' The size is set only when positive; the default 0 leaves it to the provider.
            If Size > 0 Then .Size = Size
            ' A parameter whose value is never set is sent as NULL.
            .Value = DBNull.Value
        End With
        Return prm
    End Function

    Public Overrides Function CreateConnection() As DbConnection
        ' Only DataSource, UserName and Password go into the connection string; DatabaseName and
        ' CommandTimeout are not read here.
        Dim csb As New OracleConnectionStringBuilder
        With csb
            .DataSource = Me.DataSource
            .UserID = Me.UserName
            .Password = Me.Password
        End With
        Return New OracleConnection(csb.ConnectionString)
    End Function

End Class
