''' <summary>
''' Builds database error exceptions; the constructors that take SQL text extend the message with a
''' corrupted-table hint pointing to Compact/Repair, followed by the failing SQL.
''' </summary>
Public Class DbSqlExceptionPDox
    Inherits DbSqlException

    ''' <summary>
    ''' Passes the message and inner exception through unchanged, with no hint added.
    ''' </summary>
    Public Sub New(ErrorMsg As String, ByRef ex As Exception)
        MyBase.New(ErrorMsg, ex)
    End Sub

    Public Sub New(ErrorMsg As String, SQLString As String)
        MyBase.New($"{ErrorMsg}; this error may be caused by a corrupted table; you should be able to rebuild the table using File | Explore Database | Compact/Repair. The SQL string was: {SQLString}")
    End Sub

    ''' <summary>
    ''' Uses the same message text as the two-argument form, but also keeps ex as the inner
    ''' exception.
    ''' </summary>
    Public Sub New(ErrorMsg As String, SQLString As String, ByRef ex As Exception)
        MyBase.New($"{ErrorMsg}; this error may be caused by a corrupted table; you should be able to rebuild the table using File | Explore Database | Compact/Repair. The SQL string was: {SQLString}", ex)
    End Sub

End Class
