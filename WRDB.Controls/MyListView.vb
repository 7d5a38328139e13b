''' <summary>
''' A details ListView with helpers for columns and rows: a click anywhere on a row toggles its check box
''' (CheckOnClick), the selection can be kept invisible (HideSelectedRow), and columns size to their contents.
''' </summary>
Public Class MyListView
    Inherits ListView

    Public Property CheckOnClick As Boolean = False
    Public Property HideSelectedRow As Boolean = False

    Public Sub New()
        MyBase.New()
        View = View.Details
    End Sub

    Public Sub AddColumns(ParamArray headers As String())
        For Each h As String In headers
            Columns.Add(h, h)
        Next
    End Sub

    ''' <summary>
    ''' Adds a row whose first text is the item text and the others its subitems; key is kept as the item's Name and Tag.
    ''' </summary>
    Public Function AddRow(key As String, ParamArray texts As Object()) As ListViewItem
        Dim itm As New ListViewItem(If(texts.Length > 0, CStr(If(texts(0), "")), key))
        For i As Integer = 1 To texts.Length - 1
            itm.SubItems.Add(CStr(If(texts(i), "")))
        Next
        itm.Name = key
        itm.Tag = key
        Items.Add(itm)
        Return itm
    End Function

    Public Sub CheckAll(Optional check As Boolean = True)
        BeginUpdate()
        For Each itm As ListViewItem In Items
            itm.Checked = check
        Next
        EndUpdate()
    End Sub

    ''' <summary>
    ''' Sizes each column to the wider of its header and its contents.
    ''' </summary>
    Public Overloads Sub AutoResizeColumns()
        For Each col As ColumnHeader In Columns
            col.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
            Dim w As Integer = col.Width
            col.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            If w > col.Width Then col.Width = w
        Next
    End Sub

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        If CheckOnClick AndAlso CheckBoxes AndAlso e.Button = MouseButtons.Left Then
            Dim hit As ListViewHitTestInfo = HitTest(e.Location)
            ' A click on the check box itself is already handled by the list.
            If hit.Item IsNot Nothing AndAlso hit.Location <> ListViewHitTestLocations.StateImage Then hit.Item.Checked = Not hit.Item.Checked
        End If
        MyBase.OnMouseClick(e)
    End Sub

    Protected Overrides Sub OnItemSelectionChanged(e As ListViewItemSelectionChangedEventArgs)
        MyBase.OnItemSelectionChanged(e)
        If HideSelectedRow AndAlso e.IsSelected Then e.Item.Selected = False
    End Sub
End Class
