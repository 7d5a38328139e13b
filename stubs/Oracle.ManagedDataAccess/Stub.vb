' Stand-in for the outside library Oracle.ManagedDataAccess (not served here for .NET Framework, and no Oracle server can be had): the types
' the project names; a connection refuses to open with a plain message, so nothing is ever read or written.
Imports System.Data
Imports System.Data.Common

Namespace Oracle.ManagedDataAccess.Client

    Public Class OracleConnection
        Inherits DbConnection

        Friend Const NotAvailable As String = "Oracle databases cannot be reached from this installation: the Oracle data provider is not available."

        Private _ConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            _ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _ConnectionString
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return New OracleConnectionStringBuilder(_ConnectionString).DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Throw New InvalidOperationException(NotAvailable)
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return ConnectionState.Closed
            End Get
        End Property

        ''' <summary>Always fails: there is no Oracle client here.</summary>
        Public Overrides Sub Open()
            Throw New OracleException(NotAvailable)
        End Sub

        Public Overrides Sub Close()
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New InvalidOperationException(NotAvailable)
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Throw New InvalidOperationException(NotAvailable)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OracleCommand("", Me)
        End Function

    End Class

    Public Class OracleConnectionStringBuilder
        Inherits DbConnectionStringBuilder

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property DataSource As String
            Get
                Return If(ContainsKey("Data Source"), CStr(Me("Data Source")), "")
            End Get
            Set(value As String)
                Me("Data Source") = value
            End Set
        End Property

        Public Property UserID As String
            Get
                Return If(ContainsKey("User Id"), CStr(Me("User Id")), "")
            End Get
            Set(value As String)
                Me("User Id") = value
            End Set
        End Property

        Public Property Password As String
            Get
                Return If(ContainsKey("Password"), CStr(Me("Password")), "")
            End Get
            Set(value As String)
                Me("Password") = value
            End Set
        End Property

    End Class

    Public Class OracleCommand
        Inherits DbCommand

        Private ReadOnly _Parameters As New OracleParameterCollection

        Public Sub New(commandText As String, connection As OracleConnection)
            Me.CommandText = commandText
            DbConnection = connection
        End Sub

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource
        Protected Overrides Property DbConnection As DbConnection
        Protected Overrides Property DbTransaction As DbTransaction

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _Parameters
            End Get
        End Property

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OracleParameter
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Throw New InvalidOperationException(OracleConnection.NotAvailable)
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Throw New InvalidOperationException(OracleConnection.NotAvailable)
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Throw New InvalidOperationException(OracleConnection.NotAvailable)
        End Function

    End Class

    Public Class OracleParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _Items As New List(Of DbParameter)

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _Items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _Items
            End Get
        End Property

        Public Overrides Function Add(value As Object) As Integer
            _Items.Add(DirectCast(value, DbParameter))
            Return _Items.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v As Object In values : Add(v) : Next
        End Sub

        Public Overrides Sub Clear()
            _Items.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return _Items.Contains(TryCast(value, DbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) <> -1
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(_Items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _Items.GetEnumerator
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _Items.IndexOf(TryCast(value, DbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _Items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _Items.Insert(index, DirectCast(value, DbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            _Items.Remove(DirectCast(value, DbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _Items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            _Items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _Items(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return _Items(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _Items(index) = value
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _Items(IndexOf(parameterName)) = value
        End Sub

    End Class

    Public Enum OracleDbType
        Varchar2
        TimeStamp
        [Double]
        Int32
        Int16
        Blob
    End Enum

    Public Class OracleParameter
        Inherits DbParameter

        ''' <summary>
        ''' OracleDbType and DbType are kept apart here, so setting one leaves the other unchanged,
        ''' unlike the real OracleParameter, which keeps the two in step.
        ''' </summary>
        Public Property OracleDbType As OracleDbType
        Public Overrides Property DbType As DbType
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property Value As Object
        Public Overrides Property Size As Integer

        Public Overrides Sub ResetDbType()
            DbType = DbType.String
        End Sub

    End Class

    Public Class OracleDataAdapter
        Inherits DbDataAdapter

        Public Sub New(selectCommand As DbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, connection As DbConnection)
            SelectCommand = New OracleCommand(selectCommandText, DirectCast(connection, OracleConnection))
        End Sub

    End Class

    Public Class OracleCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New(adapter As DbDataAdapter)
            DataAdapter = adapter
        End Sub

        ''' <summary>
        ''' Leaves each generated parameter untyped, where the real builder sets its type from the
        ''' column schema.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return ":p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return ":" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return ":p" & parameterOrdinal
        End Function

        ''' <summary>
        ''' Registers nothing on the adapter, so during Update the adapter never asks this builder
        ''' for insert, update or delete commands, unlike the real builder; generated commands are
        ''' had only by asking the builder for them directly.
        ''' </summary>
        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
        End Sub

    End Class

    ''' <summary>Readers come only from an open connection, which the stand-in never gives.</summary>
    ''' <summary>The error a connection raises: here always that no Oracle server can be reached.</summary>
    Public Class OracleException
        Inherits DbException
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public MustInherit Class OracleDataReader
        Inherits DbDataReader

        Public Property SuppressGetDecimalInvalidCastException As Boolean

    End Class

End Namespace
