' Each function builds a source-to-destination column mapping, adds it to the given SqlBulkCopy's
' ColumnMappings, and returns that same mapping object to the caller.
Imports System.Data.SqlClient

Module SqlBulkCopyExtensions
    ''' <summary>
    ''' SqlBulkCopy にはカラム名を指定するOverloadは有るけど
    ''' 何故か、インデックスを指定するOverloadがなかったので実装した。
    ''' </summary>
    Public Function AddColumnMapping(sbc As SqlBulkCopy, sourceColumnOrdinal As Integer, targetColumnOrdinal As Integer) As SqlBulkCopyColumnMapping
        ' Ordinals are zero-based positions, so passing 0 and 2 maps the first source column to
        ' the third destination column.
        Dim sm As New SqlBulkCopyColumnMapping(sourceColumnOrdinal, targetColumnOrdinal)
        sbc.ColumnMappings.Add(sm)
        Return sm
    End Function

    ''' <summary>
    ''' The name-based variant matches columns by name instead of by position.
    ''' </summary>
    Public Function AddColumnMapping(sbc As SqlBulkCopy, sourceColumn As String, targetColumn As String) As SqlBulkCopyColumnMapping
        Dim sm As New SqlBulkCopyColumnMapping(sourceColumn, targetColumn)
        sbc.ColumnMappings.Add(sm)
        Return sm
    End Function

End Module
