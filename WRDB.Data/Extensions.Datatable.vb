Imports System.Runtime.CompilerServices

''' <summary>
''' These helpers only touch the DataTable passed in and keep no state of their own.
''' </summary>
Public Module Extensions_DataTable

#Region "Columns"

    ''' <summary>
    ''' Adds a column to a DataTable, providing detailed metadata like Caption, Description, and DefaultValue.
    ''' </summary>
    ''' <param name="dt">DataTable to add the column in</param>
    ''' <param name="ColumnName">Column name identifier</param>
    ''' <param name="Caption">Column caption (usually displayed in a GUI)</param>
    ''' <param name="Description">Column description (displayed in GUI tooltips)</param>
    ''' <param name="DataType">Column data type</param>
    ''' <param name="MaxLength">The maximum column length (for strings)</param>
    ''' <param name="DefaultValue">The column default value</param>
    ''' <param name="AllowNull">Allows the column to be NULL</param>
    ''' <param name="AutoIncrement">Makes the column auto-increment</param>
    ''' <param name="IsPrimaryKey">The column is a typical ID (can be used in queries to project joined tables)</param>  
    <Extension()> Public Function AddColumn(dt As DataTable, ColumnName As String,
                                            Caption As String, Description As String,
                                            DataType As Type, Optional MaxLength As Integer = 0,
                                            Optional DefaultValue As Object = Nothing,
                                            Optional AllowNull As Boolean = True,
                                            Optional AutoIncrement As Boolean = False,
                                            Optional IsPrimaryKey As Boolean = False) As DataColumn

        ' The column is fully set up before it is added, so the table never holds a
        ' half-configured column.
        Dim dc As New DataColumn
        With dc
            .ColumnName = ColumnName
            .Caption = Caption
            .DataType = DataType
            .SetDescription(Description)

            ' With no default given, new rows start with DBNull.Value in this column.
            If DefaultValue Is Nothing Then
                .DefaultValue = DBNull.Value
            Else
                .DefaultValue = DefaultValue
            End If

            ' MaxLength is applied only to String columns; for any other DataType the argument is
            ' ignored.
            If DataType Is GetType(String) AndAlso MaxLength > 0 Then
                .MaxLength = MaxLength
            End If

            ' With AllowNull False and no DefaultValue, every new row must supply a value for this
            ' column.
            .AllowDBNull = AllowNull

            If AutoIncrement Then
                .AutoIncrement = True
                ' Seed and step are fixed at 1, so generated values run 1, 2, 3 and so on.
                .AutoIncrementSeed = 1
                .AutoIncrementStep = 1
            End If

            If IsPrimaryKey Then
                ' This only tags the column in ExtendedProperties; dt.PrimaryKey is not changed
                ' here.
                .ExtendedProperties.Add("PrimaryKey", True)
            End If

        End With

        ' Columns.Add throws if the table already has a column with this name.
        dt.Columns.Add(dc)
        Return dc

    End Function

#End Region

#Region "Constraints"

    ''' <summary>
    ''' Adds a UniqueConstraint to the DataTable table.
    ''' </summary>
    ''' <param name="dt">DataTable to add the constraint in</param>
    ''' <param name="columnNames">One or more column names that will be an UniqueConstraint</param>    
    <Extension()> Public Function AddUniqueConstraint(dt As DataTable, ParamArray columnNames() As String) As UniqueConstraint

        ' Columns are looked up by name, and the order of the names is the column order of the
        ' constraint.
        Dim cols(columnNames.Length - 1) As DataColumn
        For i As Integer = 0 To columnNames.Length - 1
            cols(i) = dt.Columns(columnNames(i))
        Next

        Dim uc As New UniqueConstraint(cols)

        ' Adding the constraint fails if rows already in the table hold duplicate values for these
        ' columns.
        dt.Constraints.Add(uc)

        Return uc

    End Function

#End Region

#Region "Columns"

    ''' <summary>
    ''' Gets a list with the column names.
    ''' </summary>
    ''' <param name="dt">DataTable</param>
    ''' <returns>A list with the column names</returns>  
    <Extension()> Public Function GetColumnNames(dt As DataTable) As List(Of String)

        Dim lst As New List(Of String)

        ' Names come back in column ordinal order; an empty table gives an empty list.
        For Each col As DataColumn In dt.Columns
            lst.Add(col.ColumnName)
        Next

        Return lst
    End Function

    ''' <summary>
    ''' Gets a string CSV with the column names.
    ''' </summary>
    ''' <param name="dt">DataTable</param>
    ''' <param name="Separator">Separator</param>
    ''' <returns>A string CSV with the column names</returns>  
    <Extension()> Public Function GetColumnNamesCSV(dt As DataTable, Optional Separator As String = ",") As String

        ' Names are not quoted, so a name that contains Separator cannot be told apart in the
        ' result.
        Return String.Join(Separator, dt.GetColumnNames.ToArray)

    End Function

#End Region

#Region "Extended Properties"

    ''' <summary>
    ''' Gets the datatable description, stored on its ExtendedProperty
    ''' </summary>
    ''' <param name="dt">The DataTable</param>
    ''' <returns>The datatable description</returns>
    <Extension()> Public Function GetDescription(dt As DataTable) As String

        ' A missing description gives an empty string, never Nothing.
        If dt.ExtendedProperties.Contains("Description") Then
            Return dt.ExtendedProperties("Description").ToString
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Sets a description for the datatable (using an ExtendedProperty)
    ''' </summary>
    ''' <param name="dt">The DataTable</param>
    ''' <param name="Description">The datatable description</param>
    <Extension()> Public Sub SetDescription(dt As DataTable, Description As String)
        ' The indexer adds or overwrites, so the last call wins.
        dt.ExtendedProperties("Description") = Description
    End Sub

#End Region


End Module
