' Extends the standard ADO.NET command builder so it can generate insert, update and delete
' commands for a DuckDB data adapter. The DataAdapter property and the Get*Command methods return
' DuckDB types, so callers need no casts. Parameter names and SQL placeholders use the same "$"
' form, so each generated statement names its own parameters. Schema is read with key information,
' and IsUnique is cleared on every non-key column whenever any key column exists.
Imports System.Data.Common
Imports DuckDB.NET.Data

Namespace DuckDB.NET.Data
    Public Class DuckDBCommandBuilder
        Inherits DbCommandBuilder

        ''' <summary>
        ''' Goes through the DataAdapter property, so the base builder attaches its row-updating
        ''' handler to this adapter.
        ''' </summary>
        Public Sub New(adp As DuckDBDataAdapter)
            Me.DataAdapter = adp
        End Sub

        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
            ' Copies the schema's ProviderType value straight into DbType, so the schema must
            ' report provider types as DbType values.
            DirectCast(parameter, Global.DuckDB.NET.Data.DuckDBParameter).DbType = CType(row(SchemaTableColumn.ProviderType), DbType)
        End Sub

        ''' <summary>
        ''' When given the adapter it already holds, the handler is detached; any other adapter gets
        ''' it attached. This lets an adapter be swapped without leaving a stale subscription.
        ''' </summary>
        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
            If adapter Is MyBase.DataAdapter Then
                RemoveHandler DirectCast(adapter, DuckDBDataAdapter).RowUpdating, AddressOf RowUpdatingEventHandler
            Else
                AddHandler DirectCast(adapter, DuckDBDataAdapter).RowUpdating, AddressOf RowUpdatingEventHandler
            End If

        End Sub

        Private Sub RowUpdatingEventHandler(ByVal e As RowUpdatingEventArgs)
            ' Passes the event to the base handler, which fills in the generated command for the
            ' row being updated.
            RowUpdatingHandler(e)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            ' Builds the name from the ordinal, so each generated parameter gets a distinct name.
            Return "$p" + parameterOrdinal.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            ' Used when column names become parameter names: column "Id" gives "$Id".
            Return "$" + parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            ' Returns the same text as the parameter name, so ordinal 3 puts "$p3" into the SQL
            ' and binds it to the parameter named "$p3".
            Return GetParameterName(parameterOrdinal)
        End Function

        Public Shadows Property DataAdapter() As DuckDBDataAdapter
            Get
                Return DirectCast(MyBase.DataAdapter, DuckDBDataAdapter)
            End Get
            Set(value As DuckDBDataAdapter)
                MyBase.DataAdapter = value
            End Set
        End Property

        Public Shadows Function GetDeleteCommand() As DuckDBCommand
            Return DirectCast(MyBase.GetDeleteCommand(), DuckDBCommand)
        End Function

        Public Shadows Function GetDeleteCommand(useColumnsForParameterNames As Boolean) As DuckDBCommand
            Return DirectCast(MyBase.GetDeleteCommand(useColumnsForParameterNames), DuckDBCommand)
        End Function

        Public Shadows Function GetUpdateCommand() As DuckDBCommand
            Return DirectCast(MyBase.GetUpdateCommand(), DuckDBCommand)
        End Function

        Public Shadows Function GetUpdateCommand(useColumnsForParameterNames As Boolean) As DuckDBCommand
            Return DirectCast(MyBase.GetUpdateCommand(useColumnsForParameterNames), DuckDBCommand)
        End Function

        Public Shadows Function GetInsertCommand() As DuckDBCommand
            Return DirectCast(MyBase.GetInsertCommand(), DuckDBCommand)
        End Function

        Public Shadows Function GetInsertCommand(useColumnsForParameterNames As Boolean) As DuckDBCommand
            Return DirectCast(MyBase.GetInsertCommand(useColumnsForParameterNames), DuckDBCommand)
        End Function

        ' <summary>
        ' Returns the schema table for the source command.
        ' </summary>
        Protected Overrides Function GetSchemaTable(sourceCommand As DbCommand) As DataTable
            ' SchemaOnly with KeyInfo returns column metadata, including IsKey, without reading
            ' any data rows.
            Using reader As IDataReader = sourceCommand.ExecuteReader(CommandBehavior.SchemaOnly Or CommandBehavior.KeyInfo)
                Dim schemaTable = reader.GetSchemaTable()

                ' If no column is a key, the table is left as it is and IsUnique values still
                ' count.
                If HasSchemaPrimaryKey(schemaTable) Then
                    ResetIsUniqueSchemaColumn(schemaTable)
                End If

                Return schemaTable
            End Using
        End Function

#Region "Private Helper Methods"

        Private Function HasSchemaPrimaryKey(schema As DataTable) As Boolean
            ' Does the resulting schema table contain a primary key or hidden key column?
            Dim keyColumn As DataColumn = schema.Columns(SchemaTableColumn.IsKey)
            For Each field As DataRow In schema.Rows
                If CBool(field(keyColumn)) Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' Leaves only key columns marked unique, so the generated WHERE clauses find a row by its
        ''' key alone.
        ''' </summary>
        Private Sub ResetIsUniqueSchemaColumn(schema As DataTable)
            Dim uniqueColumn As DataColumn = schema.Columns(SchemaTableColumn.IsUnique)
            Dim keyColumn As DataColumn = schema.Columns(SchemaTableColumn.IsKey)

            For Each field As DataRow In schema.Rows
                ' Reset the IsUnique column value if it is not the primary key column
                If Not CBool(field(keyColumn)) Then field(uniqueColumn) = False
            Next

            ' Call AcceptChanges for the schema table
            schema.AcceptChanges()
        End Sub

#End Region

    End Class
End Namespace
