''' <summary>
''' Passed to DGVEditor's BeforeContextMenu (set Cancel to stop the action) and AfterContextMenu events: which menu
''' action it is, and the top row and number of rows of the selection.
''' </summary>
Public Class ContextMenuEventArgs
    Inherits EventArgs

    Public Enum ContextMenuTypeEnum
        None
        Fill
        Cut
        Copy
        Paste
        Delete
        SelectAll
        Undo
        Find
        Replace
        Add
        Multiply
        Series
        AppendRows
        InsertRows
        DuplicateRow
        DeleteRows
        ClearTable
        Print
        PDF
        Excel
        Stats
        Sort
        AddRowToCurrentPage
        AddRowsAtEndOfTable
        DeleteSelectedRows
        DeleteTable
        AllColumns
        MoveToEnd
        FieldChooser
        Extra
        Group
    End Enum

    Public Property ContextMenuType As ContextMenuTypeEnum = ContextMenuTypeEnum.None
    Public Property RowIndex As Integer
    Public Property RowCount As Integer
    Public Property Cancel As Boolean = False

    Public Sub New()
    End Sub

    Public Sub New(ContextMenuType As ContextMenuTypeEnum)
        Me.ContextMenuType = ContextMenuType
    End Sub
End Class

''' <summary>
''' Progress of a long grid action: Percent done, and whether the handler may stop it by setting Cancel.
''' </summary>
Public Class ProgressEventArgs
    Inherits EventArgs

    Public ReadOnly Property Percent As Integer
    Public ReadOnly Property CanCancel As Boolean
    Public Property Cancel As Boolean = False

    Public Sub New(Percent As Integer, CanCancel As Boolean)
        _Percent = Percent
        _CanCancel = CanCancel
    End Sub
End Class
