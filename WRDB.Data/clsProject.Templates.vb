Partial Public Class clsProject

    ''' <summary>Sets up a project that has no database yet: only the table templates.</summary>
    Public Sub Initialize()
        CreateTableTemplates()
    End Sub

    ''' <summary>
    ''' Fills the schema version's DataSet in lstSchema with one template table per table type, in enumTableTypes order, taken from
    ''' the typed dataset NewDataSet. It holds the only schema the project defines (WRDB_8), which therefore serves the earlier
    ''' versions too.
    ''' </summary>
    Public Sub CreateTableTemplates(v As enumSchemaVersion)
        Dim ds As DataSet = lstSchema(CInt(v))
        Using nds As New NewDataSet
            For Each dt As DataTable In nds.Tables
                ds.Tables.Add(dt.Clone)
            Next
        End Using
    End Sub

End Class
