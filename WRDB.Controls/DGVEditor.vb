' Wraps a WinForms DataGridView with spreadsheet-style editing: a context menu and keyboard
' shortcuts for clipboard work, fill, find and replace, series, arithmetic on selected values, row
' insertion and deletion, statistics, printing and export. Initialize, or the constructor that
' calls it, binds the grid and builds the menu, and it must run before any other member, since
' every handler and helper works on that grid and menu. Each edit is pushed onto one undo stack,
' and all cells changed by a single menu action share an ID, so one Undo reverses them together.
' Validation rules kept in a cell's or column's Tag colour cells as they are formatted and
' validated. Under Mono, the handlers start and settle a bound list's new item themselves. Callers
' follow and veto actions through BeforeContextMenu, AfterContextMenu and HasBeenModified.
Option Explicit On

Imports System.Drawing.Printing
Imports WRDB.Data

''' <summary>
''' All state here belongs to one grid: the undo stack, the pending new item and LastCurrentCell all
''' describe the grid passed to Initialize. SelectionChanged is the one event raised with that grid,
''' rather than this editor, as sender.
''' </summary>
Public Class DGVEditor
    ''' <summary>
    ''' Flat style given to every combo box cell and column this class creates, in SetCellFormatList
    ''' and SetColumnFormat.
    ''' </summary>
    Private Const MyFlatStyle As FlatStyle = FlatStyle.Flat
    ''' <summary>
    ''' SetColumnFormat picks the new column class by these names and picks its value type by
    ''' position through Choose, so the members from None to DateTime must keep their order. The
    ''' later names are aliases with the same values, so a caller's Text or PickList selects the
    ''' same column as None or ComboBox.
    ''' </summary>
    Public Enum enumColumnTypes
        None
        ComboBox
        ComboBoxEdit
        CheckBox
        Calendar
        Link
        Button
        ColorPicker
        DateTime
        ' Other names that callers give the same column types
        Text = None
        TextBox = None
        ComboBoxEditable = ComboBoxEdit
        Color = ColorPicker
        FilteredDropdown = ComboBox
        EnumList = ComboBox
        PickList = ComboBox
    End Enum

    ''' <summary>
    ''' Undo reverses each kind: ChangeCell puts the saved value back, InsertRow removes the row,
    ''' DeleteRow inserts an empty row at the saved index, and the column kinds insert or remove a
    ''' column.
    ''' </summary>
    Public Enum enumUndoAction
        ChangeCell
        InsertRow
        InsertColumn
        DeleteRow
        DeleteColumn
    End Enum

    ''' <summary>
    ''' Used only by Print and PDF: any value but None turns on proportional columns, Multiline also
    ''' allows word wrap, and ScaledFonts also lets the printer shrink fonts. NA, FitPage and
    ''' AllColumnsOnOnePage are aliases for None and ScaledFonts.
    ''' </summary>
    Public Enum enumReportScaling
        None
        Stretched
        Multiline
        ScaledFonts
        ' Other names that callers give the same scalings
        NA = None
        FitPage = ScaledFonts
        AllColumnsOnOnePage = ScaledFonts
    End Enum

    ''' <summary>
    ''' Shows a column header's ToolTipText when the mouse enters that header; see
    ''' dgv_CellMouseEnter.
    ''' </summary>
    Private ReadOnly tooltip As New ToolTip()

    ''' <summary>
    ''' One recorded step. Steps pushed with the same UndoID form a group that a single Undo pops
    ''' together; Value is filled only for ChangeCell.
    ''' </summary>
    Private Structure structUndo
        Public Column As Integer
        Public Row As Integer
        Public Value As Object
        Public Action As enumUndoAction
        Public UndoID As Integer
    End Structure

    ''' <summary>
    ''' A rule kept in a cell's Tag or its column's Tag and read by ValidateCell, which takes the
    ''' cell's rule before the column's. MinValue and MaxValue are hard limits shown in red;
    ''' MinRange and MaxRange are a recommended band shown in yellow. A bound left as Nothing is not
    ''' checked.
    ''' </summary>
    Private Class clsValidation
        ''' <summary>
        ''' When False, a value of Nothing is flagged as missing; when True, an empty value passes
        ''' before any type or range check.
        ''' </summary>
        Friend AllowNull As Boolean = False

        Friend MaxRange As Object = Nothing
        Friend MaxValue As Object = Nothing
        Friend MinRange As Object = Nothing
        Friend MinValue As Object = Nothing

        ''' <summary>
        ''' Only Double, Single, Integer and Date get a type check; any other type goes straight to
        ''' the range checks.
        ''' </summary>
        Friend ValidationType As System.Type

        Friend Sub New(_ValidationType As System.Type, _AllowNull As Boolean)
            ValidationType = _ValidationType
            AllowNull = _AllowNull
        End Sub

        Friend Sub New(_ValidationType As System.Type, _AllowNull As Boolean, _MinValue As Object, _MaxValue As Object)
            ValidationType = _ValidationType
            AllowNull = _AllowNull
            MinValue = _MinValue
            MaxValue = _MaxValue
        End Sub

        Friend Sub New(_ValidationType As System.Type, _AllowNull As Boolean, _MinValue As Object, _MaxValue As Object, _MinRange As Object, _MaxRange As Object)
            ValidationType = _ValidationType
            AllowNull = _AllowNull
            MinValue = _MinValue
            MaxValue = _MaxValue
            MinRange = _MinRange
            MaxRange = _MaxRange
        End Sub
    End Class

    ''' <summary>
    ''' Raised after a menu action completes, and by Undo after it reinserts or removes a row.
    ''' Actions that leave early, such as a cancelled prompt or a successful Find, do not raise it.
    ''' </summary>
    Public Event AfterContextMenu(sender As Object, e As ContextMenuEventArgs)
    ''' <summary>
    ''' Raised by mnu_ItemClicked before any action runs, carrying the action type, the first
    ''' selected row and the row span; a handler that sets Cancel stops the action. Undo raises it
    ''' too before it reinserts or removes a row.
    ''' </summary>
    Public Event BeforeContextMenu(sender As Object, e As ContextMenuEventArgs)
    ''' <summary>
    ''' Raised whenever an edit or a menu action sets m_IsModified; ClearData and the IsModified
    ''' setter change the flag without raising it.
    ''' </summary>
    Public Event HasBeenModified(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised for each removed row by Delete Rows and Clear Table with the percent done; a handler
    ''' that sets Cancel stops the removal, and ProgressComplete follows either way.
    ''' </summary>
    Public Event ProgressChanged(sender As Object, e As ProgressEventArgs)
    Public Event ProgressComplete(sender As Object)
    ''' <summary>
    ''' Raised after header clicks and after left mouse releases on cells or the top-left corner,
    ''' with the grid as sender.
    ''' </summary>
    Public Event SelectionChanged(sender As Object)
    ''' <summary>
    ''' Takes the smallest selected column and the smallest selected row separately, so the cell
    ''' returned need not be selected itself: with (2,5) and (4,3) selected it reads column 2, row
    ''' 3. Fill and Series use it as their starting value.
    ''' </summary>
    Private Function FirstCellValue() As Object
        Return dgv(MinColSel, MinRowSel).Value
    End Function

    ''' <summary>
    ''' Highest visible column index among the selected cells, or -1 when the grid has no rows or
    ''' nothing is selected. Paired with MinColSel's 0 in that case, a loop from MinColSel to
    ''' MaxColSel runs zero times.
    ''' </summary>
    Public Function MaxColSel() As Integer
        If dgv.RowCount = 0 OrElse dgv.SelectedCells.Count = 0 Then Return -1

        Dim m As Integer = Integer.MinValue
        Dim cell As DataGridViewCell

        For Each cell In dgv.SelectedCells
            If cell.ColumnIndex > m AndAlso cell.Visible Then m = cell.ColumnIndex
        Next

        Return m
    End Function

    ''' <summary>
    ''' Highest selected row, capped at the last data row. With AllowUserToAddRows on, the
    ''' new-record row is not counted, so ten rows including it cap the result at 8. Hidden rows are
    ''' not skipped, unlike hidden columns.
    ''' </summary>
    Public Function MaxRowSel() As Integer
        If dgv.RowCount = 0 OrElse dgv.SelectedCells.Count = 0 Then Return -1

        Dim m As Integer = Integer.MinValue
        Dim cell As DataGridViewCell

        For Each cell In dgv.SelectedCells
            If cell.RowIndex > m Then m = cell.RowIndex
        Next

        m = Math.Min(m, dgv.RowCount - IIf(dgv.AllowUserToAddRows, 2, 1))
        Return m
    End Function

    ''' <summary>
    ''' Lowest visible selected column, or 0 when the grid is empty or nothing is selected.
    ''' </summary>
    Public Function MinColSel() As Integer
        If dgv.RowCount = 0 OrElse dgv.SelectedCells.Count = 0 Then Return 0

        Dim m As Integer = Integer.MaxValue
        Dim cell As DataGridViewCell

        For Each cell In dgv.SelectedCells
            If cell.ColumnIndex < m AndAlso cell.Visible Then m = cell.ColumnIndex
        Next

        Return m
    End Function

    ''' <summary>
    ''' Lowest selected row, or 0 when the grid is empty or nothing is selected; hidden rows count,
    ''' as in MaxRowSel.
    ''' </summary>
    Public Function MinRowSel() As Integer
        If dgv.RowCount = 0 OrElse dgv.SelectedCells.Count = 0 Then Return 0

        Dim m As Integer = Integer.MaxValue
        Dim cell As DataGridViewCell

        For Each cell In dgv.SelectedCells
            If cell.RowIndex < m Then m = cell.RowIndex
        Next

        Return m
    End Function

    ''' <summary>
    ''' Every Handles clause in the class binds to whatever grid this field holds, so assigning it
    ''' in Initialize moves all handlers to the new grid.
    ''' </summary>
    Private WithEvents dgv As DataGridView

    ''' <summary>
    ''' The cell whose SelectionForeColor was last set to red to mark it as current. Header clicks
    ''' and mouse releases set it back to ControlText before marking the next one.
    ''' </summary>
    Private LastCurrentCell As DataGridViewCell

    Private m_AllowRowChange As Boolean = True
    ''' <summary>
    ''' When True, each finished edit of a non-Boolean column is copied across the selection
    ''' rectangle by AutoFill.
    ''' </summary>
    Private m_AutoFillSelectedCells As Boolean
    Private m_AutoNumberRows As Boolean = False
    ''' <summary>
    ''' Set by edits and by modifying menu actions, and cleared by ClearData; callers read and reset
    ''' it through IsModified.
    ''' </summary>
    Private m_IsModified As Boolean

    Private WithEvents mnu As ContextMenuStrip

    ''' <summary>
    ''' The cell under the last left button press inside the cell area; dgv_MouseUp makes it the
    ''' current cell.
    ''' </summary>
    Private MouseDownCell As DataGridViewCell

    ''' <summary>
    ''' When Nothing, Initialize leaves the Print item out of the menu; Print and PDF hand this
    ''' document to DGVPrinter.
    ''' </summary>
    Private printdoc As PrintDocument = Nothing

    Private GridForeColor As System.Drawing.Color = SystemColors.ControlText
    Private GridBackColor As System.Drawing.Color = SystemColors.Window

    ' Report scaling
    Private ReportScaling As enumReportScaling
    ''' <summary>
    ''' Scratch record filled by AddUndo. As a structure it is copied when pushed, so reusing it
    ''' does not alter entries already on the stack.
    ''' </summary>
    Private undoItem As structUndo
    ''' <summary>
    ''' Newest step on top; Undo pops from here and ClearUndo empties it.
    ''' </summary>
    Private ReadOnly UndoList As New Stack(Of structUndo)
    ''' <summary>
    ''' The last search text. The next Find or Replace prompt offers it as the default, and Find
    ''' Next reuses it unchanged.
    ''' </summary>
    Private sFind As Object = ""

    Public Enum enumAutoReplaceDecimalSeparator
        Auto
        AllCells
    End Enum

    ''' <summary>
    ''' Auto converts a typed '.' only in Double or Single cells; AllCells converts it in any text
    ''' cell being edited. See Editor_KeyPress.
    ''' </summary>
    Private _AutoReplaceDecimalSeparator As enumAutoReplaceDecimalSeparator = enumAutoReplaceDecimalSeparator.Auto

    ''' <summary>
    ''' In design mode the grid is left unwired, so the designer gets no menu or handlers; otherwise
    ''' this is New() followed by Initialize with the same arguments.
    ''' </summary>
    Public Sub New(ByRef _dgv As DataGridView, Optional ByRef _GridFont As Drawing.Font = Nothing, Optional _GridForeColor As System.Drawing.Color = Nothing, Optional _GridBackColor As System.Drawing.Color = Nothing, Optional ByRef _ReportScaling As enumReportScaling = enumReportScaling.None, Optional ByRef _printDoc As PrintDocument = Nothing)
        If modCommon.IsDesignMode(_dgv) Then Exit Sub
        Initialize(_dgv, _GridFont, _GridForeColor, _GridBackColor, _ReportScaling, _printDoc)
    End Sub

    ''' <summary>
    ''' Leaves the grid unset: Initialize must be called before anything else touches the grid or
    ''' the menu.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Dir returns an empty string for a missing file, which shows an error and returns False. A
    ''' failure to start the file is caught and shown as a warning.
    ''' </summary>
    Private Function LaunchFile(FileName As String) As Boolean

        Try
            If Dir(FileName) = "" Then
                MessageBox.Show("Desired file not found: " & FileName, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            modCommon.StartProcess(FileName, Nothing)
            Return True
        Catch ex As Exception
            MessageBox.Show("You must have the appropriate application installed on your computer to view the document: " & FileName & vbCr & vbCr & "For example, to view a PDF document, you must have Adobe Acrobat Reader installed.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Name is the key later used by mnu.Items(Name) in mnu_Opening, dgv_KeyDown and
    ''' mnu_ItemClicked, so names must be unique. A ShortcutKeys value of 0 means no shortcut.
    ''' </summary>
    Private Sub AddMnuItem(Text As String, Image As System.Drawing.Image, Name As String, ShortcutKeys As Keys)
        Dim mni As New ToolStripMenuItem
        With mni
            .Text = Text
            .Image = Image
            .ImageScaling = ToolStripItemImageScaling.SizeToFit
            .Name = Name
            .ShortcutKeys = ShortcutKeys
        End With
        mnu.Items.Add(mni)
    End Sub

    ''' <summary>
    ''' Appends one row from a '~'-separated string, filling columns from 0 and turning each '|'
    ''' into a carriage return: 'a~b|c' puts 'a' in column 0 and b, CR, c in column 1. Growing
    ''' RowCount this way assumes an unbound grid.
    ''' </summary>
    Public Sub AddRow(Value As String)
        Dim ar() As String = Value.Split("~")
        dgv.RowCount += 1
        For i As Integer = 0 To ar.Length - 1
            dgv(i, dgv.RowCount - 1).Value = ar(i).Replace("|", vbCr)
        Next
    End Sub

    ''' <summary>
    ''' Same as AddRow, but stores each item unchanged in the next column.
    ''' </summary>
    Public Sub AddRowItems(ParamArray Items() As Object)
        dgv.RowCount += 1
        For i As Integer = 0 To Items.Length - 1
            dgv(i, dgv.RowCount - 1).Value = Items(i)
        Next
    End Sub

    ''' <summary>
    ''' Must be called before the cell changes, since a ChangeCell step saves the cell's current
    ''' value; row and column steps save no value. An ID of 0 takes the tick count, so separate
    ''' calls made while the tick count reads the same value join one undo group.
    ''' </summary>
    Public Sub AddUndo(_Column As Integer, _Row As Integer, _Action As enumUndoAction, Optional _UndoID As Integer = 0)
        With undoItem
            .Column = _Column
            .Row = _Row
            .Action = _Action
            If _Action = enumUndoAction.ChangeCell Then .Value = dgv(.Column, .Row).Value Else .Value = Nothing
            .UndoID = _UndoID
            If .UndoID = 0 Then .UndoID = My.Computer.Clock.TickCount
        End With

        UndoList.Push(undoItem)
    End Sub

    ''' <summary>
    ''' Shorthand for a ChangeCell step.
    ''' </summary>
    Public Sub AddUndo(_Column As Integer, _Row As Integer, Optional _UndoID As Integer = 0)
        AddUndo(_Column, _Row, enumUndoAction.ChangeCell, _UndoID)
    End Sub

    ''' <summary>
    ''' Drops all steps; afterwards Undo has nothing to reverse.
    ''' </summary>
    Public Sub ClearUndo()
        UndoList.Clear()
    End Sub

    ''' <summary>
    ''' Writes NewValue into every cell of the rectangle from MinRowSel/MinColSel to
    ''' MaxRowSel/MaxColSel, including unselected or read-only cells inside it: selecting (1,2) and
    ''' (3,4) fills nine cells. It is skipped while a cell is still editing, and it records no undo
    ''' step.
    ''' </summary>
    Private Sub AutoFill(NewValue As Object)
        If Me.AutoFillSelectedCells AndAlso Not dgv.IsCurrentCellInEditMode Then
            For r As Integer = MinRowSel() To MaxRowSel()
                For c As Integer = MinColSel() To MaxColSel()
                    dgv(c, r).Value = NewValue
                Next
            Next
            m_IsModified = True
            RaiseEvent HasBeenModified(Me, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Measures MinColWidth in the grid font as a floor, autosizes each visible column in the
    ''' range, then gives them all the widest result: a floor of 40 with sizes 60 and 75 sets both
    ''' to 75. Hidden columns are neither measured nor resized.
    ''' </summary>
    Public Sub AutoResizeColumnsEqual(columnIndex1 As Integer, columnIndex2 As Integer, Optional autoSizeColumnMode As DataGridViewAutoSizeColumnMode = DataGridViewAutoSizeColumnMode.AllCells, Optional MinColWidth As String = "")
        Dim width As Integer
        Using g = dgv.CreateGraphics
            width = CInt(g.MeasureString(MinColWidth, dgv.DefaultCellStyle.Font, 1000).Width)
        End Using

        For i As Integer = columnIndex1 To columnIndex2
            If dgv.Columns(i).Visible Then
                dgv.AutoResizeColumn(i, autoSizeColumnMode)
                width = Math.Max(width, dgv.Columns(i).Width)
            End If
        Next
        For i As Integer = columnIndex1 To columnIndex2
            If dgv.Columns(i).Visible Then
                dgv.Columns(i).Width = width
            End If
        Next
    End Sub

    ''' <summary>
    ''' Blanks every cell but keeps the rows, records no undo, and clears IsModified without raising
    ''' HasBeenModified.
    ''' </summary>
    Public Sub ClearData()

        With dgv
            For row As Integer = 0 To .RowCount - 1
                For col As Integer = 0 To .ColumnCount - 1
                    .Item(col, row).Value = Nothing
                Next
            Next
        End With
        Me.IsModified = False
    End Sub

    ''' <summary>
    ''' Boolean columns are left out of AutoFill. Clearing the row's ErrorText removes the message
    ''' set by dgv_DataError, and the grid counts as modified even when the value did not change.
    ''' </summary>
    Private Sub dgv_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellEndEdit
        If dgv.Columns(e.ColumnIndex).ValueType IsNot GetType(System.Boolean) Then AutoFill(dgv(e.ColumnIndex, e.RowIndex).Value)
        dgv.Rows(e.RowIndex).ErrorText = String.Empty
        m_IsModified = True
        RaiseEvent HasBeenModified(Me, New System.EventArgs)
    End Sub

    ' Mono, a grid bound through a BindingSource: entering the new row, Mono's grid starts the list's new item while its
    ' current cell is still on the new row it has just taken away, so the move the list asks for next cancels the item
    ' and enters the new row again (with an empty list the list moves before the grid has the item's row); a typed cell
    ' ends the new row and moves on to the next one, and Mono's list announces a stored new item as one more item. So
    ' the item is started here, with the grid's new row away until something is typed into the item, and is a row like any
    ' other for the grid; once its row is left it is stored unannounced, or dropped when nothing was typed into it.
    Private NewItem As DataRowView, NewItemSource As BindingSource, NewItemRow As Integer, NewItemValues As Object()

    ''' <summary>
    ''' Acts only while a new item started in dgv_CurrentCellChanged is pending. The notifications
    ''' turned off here stay off until the next CellEnter or CurrentCellChanged turns them back on.
    ''' </summary>
    Private Sub dgv_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.RowLeave
        ' (Mono raises this on every move of the current cell; CellEnter or CurrentCellChanged ends the quiet)
        If NewItem IsNot Nothing Then NewItemSource.RaiseListChangedEvents = False
    End Sub

    ''' <summary>
    ''' Stores the pending item only if the edit can end, the item is still new, and its values
    ''' differ from the snapshot taken when it was started. An untouched item is left for
    ''' dgv_CurrentCellChanged to cancel.
    ''' </summary>
    Private Sub dgv_Leave(sender As Object, e As EventArgs) Handles dgv.Leave
        ' (a cell still being edited is ended first: Mono raises Leave before it ends the edit)
        If NewItem IsNot Nothing AndAlso dgv.EndEdit() AndAlso NewItem.IsNew AndAlso Not NewItem.Row.ItemArray.SequenceEqual(NewItemValues) Then StoreNewItem()
    End Sub

    ''' <summary>
    ''' Commits the pending item through the CurrencyManager with list notifications off for the
    ''' commit, then turns them back on.
    ''' </summary>
    Private Sub StoreNewItem()
        ' (unannounced: Mono's list announces a stored new item as one more item)
        NewItemSource.RaiseListChangedEvents = False : NewItemSource.CurrencyManager.EndCurrentEdit() : NewItemSource.RaiseListChangedEvents = True
    End Sub

    ''' <summary>
    ''' Handles both CellEnter and CurrentCellChanged. The first half settles a pending new item
    ''' once the current cell leaves its row, the grid loses its current cell, or the data source
    ''' changes. The second half, under Mono only, starts a new item when CellEnter reports the
    ''' grid's new row.
    ''' </summary>
    Private Sub dgv_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgv.CellEnter, dgv.CurrentCellChanged
        If NewItem IsNot Nothing Then
            NewItemSource.RaiseListChangedEvents = True
            If dgv.CurrentCell Is Nothing OrElse dgv.CurrentCell.RowIndex <> NewItemRow OrElse dgv.DataSource IsNot NewItemSource Then
                ' NewItem is cleared before settling because committing, cancelling, deleting or
                ' restoring the new row can raise these events again, and they must then see no
                ' pending item.
                Dim Item = NewItem : NewItem = Nothing
                ' Edited and still new: stored. Unedited and still new: cancelled. Unedited but no
                ' longer new: deleted. An edited item that is no longer new is kept as it is.
                If Not Item.Row.ItemArray.SequenceEqual(NewItemValues) Then
                    If Item.IsNew Then StoreNewItem()
                ElseIf Item.IsNew Then
                    NewItemSource.CurrencyManager.CancelCurrentEdit()
                Else
                    Item.Delete()
                End If
                ' The grid's own new row comes back once no item is pending.
                dgv.AllowUserToAddRows = True
            End If
        End If
        ' (the cell is CellEnter's: clicked from a row above the last, the new row moves the list past its last item, and
        ' Mono's grid follows the list to the last row before it tells CellEnter of the new row)
        If Type.GetType("Mono.Runtime") Is Nothing OrElse TypeOf dgv.DataSource IsNot BindingSource OrElse TypeOf e IsNot DataGridViewCellEventArgs Then Exit Sub
        ' Reached only under Mono, with a BindingSource as the data source and for a CellEnter
        ' call; r is the index of the grid's new row.
        Dim bs As BindingSource = dgv.DataSource, r As Integer = dgv.NewRowIndex, c As Integer = CType(e, DataGridViewCellEventArgs).ColumnIndex
        ' Acts only when the new row is entered and the list has exactly r items, so no item of
        ' the list is already in progress.
        If CType(e, DataGridViewCellEventArgs).RowIndex <> r OrElse bs.Count <> r Then Exit Sub
        ' The current cell is cleared first, because turning AllowUserToAddRows off removes the
        ' very row it would be on.
        dgv.CurrentCell = Nothing
        dgv.AllowUserToAddRows = False
        ' AddNew makes item r of the list, which becomes an ordinary grid row r. Its ItemArray is
        ' kept as NewItemValues so later checks can tell whether anything was typed. The
        ' assignment to NewItem requires the current item to be a DataRowView.
        bs.CurrencyManager.AddNew()
        NewItem = bs.CurrencyManager.Current : NewItemSource = bs : NewItemRow = r : NewItemValues = NewItem.Row.ItemArray
        ' Puts the cursor back in the column the user entered, now on the item's row: with five
        ' items the new item is row 5, and the cell is (c, 5).
        dgv.CurrentCell = dgv(c, r)
    End Sub

    ''' <summary>
    ''' Validation colouring and link colours are applied only to cells inside the displayed area,
    ''' so off-screen cells are skipped. ValidateCell writes into e.CellStyle, so its colours reach
    ''' the painted cell.
    ''' </summary>
    Private Sub dgv_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgv.CellFormatting
        With dgv
            ' The bounds add the displayed counts inclusively, so one column and one row beyond
            ' the last shown also qualify.
            If .Visible AndAlso e.ColumnIndex >= .FirstDisplayedScrollingColumnIndex AndAlso e.ColumnIndex <= .FirstDisplayedScrollingColumnIndex + .DisplayedColumnCount(True) AndAlso e.RowIndex >= .FirstDisplayedScrollingRowIndex AndAlso e.RowIndex <= .FirstDisplayedScrollingRowIndex + .DisplayedRowCount(True) Then
                ValidateCell(e.ColumnIndex, e.RowIndex, e.CellStyle, e.Value)

                ' Special handling for DataGridViewLinkcolumn
                If e.ColumnIndex <> -1 Then
                    ' Link cells turn white while selected, so the link stays readable on the
                    ' highlight, and blue otherwise. The column test covers whole link columns;
                    ' the cell test covers single cells swapped in by SetCellFormatLink.
                    If TypeOf (.Columns(e.ColumnIndex)) Is DataGridViewLinkColumn OrElse TypeOf .Item(e.ColumnIndex, e.RowIndex) Is DataGridViewLinkCell Then
                        If .Item(e.ColumnIndex, e.RowIndex).Selected Then
                            CType(.Item(e.ColumnIndex, e.RowIndex), DataGridViewLinkCell).LinkColor = Color.White
                        Else
                            CType(.Item(e.ColumnIndex, e.RowIndex), DataGridViewLinkCell).LinkColor = Color.Blue
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs before the edited value is committed, so the undo step saves the old Value. The typed
    ''' FormattedValue is checked against the cell's own Style, and Cancel is never set: an invalid
    ''' entry is committed and only marked.
    ''' </summary>
    Private Sub dgv_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgv.CellValidating
        With dgv
            If .Visible Then
                If .CurrentCell.IsInEditMode Then AddUndo(e.ColumnIndex, e.RowIndex, enumUndoAction.ChangeCell)
                ValidateCell(e.ColumnIndex, e.RowIndex, .Item(e.ColumnIndex, e.RowIndex).Style, e.FormattedValue)
            End If
        End With
    End Sub

    ''' <summary>
    ''' True when any column is sortable. Initialize, SetHeadings and SetDataSource make their
    ''' columns NotSortable, and SetColumnFormat copies the old column's mode, so this turns True
    ''' only through columns a caller makes sortable or adds in other ways.
    ''' </summary>
    Private Function IsGridSortable() As Boolean
        With dgv
            For i As Integer = 0 To .ColumnCount - 1
                If .Columns(i).SortMode <> DataGridViewColumnSortMode.NotSortable Then Return True
            Next
        End With
        Return False
    End Function

    ''' <summary>
    ''' On an unsortable grid, a header click selects the whole column: its first visible row
    ''' becomes the red-marked current cell, and the grid switches to ColumnHeaderSelect. On a
    ''' sortable grid the grid's own sort runs, and only the event is raised here.
    ''' </summary>
    Private Sub dgv_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv.ColumnHeaderMouseClick
        With dgv
            If Not IsGridSortable() Then
                For i As Integer = 0 To dgv.RowCount - 1
                    If dgv.Rows(i).Visible Then
                        .CurrentCell = .Item(e.ColumnIndex, i)
                        If LastCurrentCell IsNot Nothing Then LastCurrentCell.Style.SelectionForeColor = SystemColors.ControlText
                        If .CurrentCell IsNot Nothing Then .CurrentCell.Style.SelectionForeColor = Color.Red
                        LastCurrentCell = .CurrentCell
                        Exit For
                    End If
                Next
                .SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
                .Columns(e.ColumnIndex).Selected = True
            End If
        End With
        RaiseEvent SelectionChanged(dgv)
    End Sub

    ''' <summary>
    ''' The row's ErrorText names the rejected column until dgv_CellEndEdit clears it; a column
    ''' named BLOB, in any case, is exempt.
    ''' </summary>
    Private Sub dgv_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgv.DataError
        With dgv
            If .Visible Then
                If .Columns(e.ColumnIndex).Name.ToUpper <> "BLOB" Then
                    .Rows(e.RowIndex).ErrorText = String.Format("Invalid data was entered in column '{0}'; correct entry or press ESC to cancel edit", .Columns(e.ColumnIndex).HeaderText)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The editing control gets the grid's menu, so a right-click while typing offers the same
    ''' actions. Text box editors are reused between edits, so each handler is removed before it is
    ''' added, which keeps it from firing twice. Any failure here is swallowed.
    ''' </summary>
    Private Sub dgv_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgv.EditingControlShowing
        Try
            e.Control.ContextMenuStrip = mnu
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                With e.Control
                    RemoveHandler .KeyPress, AddressOf Editor_KeyPress
                    AddHandler .KeyPress, AddressOf Editor_KeyPress
                    RemoveHandler .TextChanged, AddressOf Editor_TextChanged
                    AddHandler .TextChanged, AddressOf Editor_TextChanged
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only text typed into the pending item's row counts; an empty box leaves the new row hidden.
    ''' </summary>
    Private Sub Editor_TextChanged(sender As Object, e As EventArgs)
        ' (text typed into the list's new item brings the grid's new row back below it: see NewItem)
        If NewItem IsNot Nothing AndAlso CType(sender, Control).Text <> "" AndAlso dgv.CurrentCellAddress.Y = NewItemRow Then dgv.AllowUserToAddRows = True
    End Sub

    ''' <summary>
    ''' In a culture whose decimal separator is not '.', a typed '.' becomes that separator: with
    ''' ',' as the separator, typing 3.5 into a Double cell shows 3,5. CChar keeps only the
    ''' separator's first character.
    ''' </summary>
    Private Sub Editor_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        With dgv
            If e.KeyChar = "." AndAlso System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator <> "." Then
                If AutoReplaceDecimalSeparator = enumAutoReplaceDecimalSeparator.AllCells OrElse
                    (.CurrentCell.ValueType Is GetType(Double) OrElse .CurrentCell.ValueType Is GetType(Single)) Then
                    e.KeyChar = CChar(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                    e.Handled = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Alt+Backspace undoes one group. On an editable grid, Ctrl with the numeric keypad plus or
    ''' minus clicks the Insert Row or Delete Rows item, which runs through mnu_ItemClicked with its
    ''' events. Shift+Space and Ctrl+Space move the current cell to column 0 or row 0 and select the
    ''' whole row or column, changing SelectionMode to do it.
    ''' </summary>
    Private Sub dgv_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv.KeyDown
        With dgv
            If e.Alt AndAlso e.KeyCode = Keys.Back Then
                Undo()
                e.Handled = True
            End If
            If Not .ReadOnly Then
                If e.Control AndAlso e.KeyCode = Keys.Add Then
                    mnu.Items("Insert").PerformClick()
                    e.Handled = True
                End If
                If e.Control AndAlso e.KeyCode = Keys.Subtract Then
                    mnu.Items("DeleteRows").PerformClick()
                    e.Handled = True
                End If
            End If
            If e.Shift AndAlso e.KeyCode = Keys.Space Then
                .CurrentCell = .Item(0, .CurrentCellAddress.Y)
                .ClearSelection()
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .Rows(dgv.CurrentCellAddress.Y).Selected = True
                e.Handled = True
            End If
            If e.Control AndAlso e.KeyCode = Keys.Space Then
                .CurrentCell = .Item(.CurrentCellAddress.X, 0)
                .ClearSelection()
                .SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                .Columns(dgv.CurrentCellAddress.X).Selected = True
                e.Handled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' A right-click on an unselected cell makes it the only selection and the current cell, so the
    ''' menu acts on it; a right-click inside the selection keeps the selection. A left press
    ''' records the cell for dgv_MouseUp.
    ''' </summary>
    Private Sub dgv_MouseDown(sender As Object, e As MouseEventArgs) Handles dgv.MouseDown
        Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)

        If hti.Type = DataGridViewHitTestType.Cell Then
            If e.Button = MouseButtons.Right Then
                With dgv
                    If Not .Item(hti.ColumnIndex, hti.RowIndex).Selected Then
                        .ClearSelection()
                        .Item(hti.ColumnIndex, hti.RowIndex).Selected = True
                        .CurrentCell = .Item(hti.ColumnIndex, hti.RowIndex)
                    End If
                End With
            ElseIf e.Button = MouseButtons.Left Then
                MouseDownCell = dgv.Item(hti.ColumnIndex, hti.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A release on the top-left header selects every cell. A release on a cell makes the pressed
    ''' cell current, reselects what was selected before, marks the current cell red and raises
    ''' SelectionChanged. Errors here are swallowed.
    ''' </summary>
    Private Sub dgv_MouseUp(sender As Object, e As MouseEventArgs) Handles dgv.MouseUp
        If e.Button = MouseButtons.Left Then
            If MouseDownCell Is Nothing OrElse MouseDownCell.RowIndex <> -1 Then
                Try
                    With dgv
                        Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)

                        If hti.Type = DataGridViewHitTestType.Cell OrElse hti.Type = DataGridViewHitTestType.TopLeftHeader Then
                            If hti.Type = DataGridViewHitTestType.TopLeftHeader Then
                                .CurrentCell = .Item(0, 0)
                                .SelectAll()
                            Else
                                ' Read before CurrentCell moves, so the earlier selection can be
                                ' put back after the move.
                                Dim oldSelection As DataGridViewSelectedCellCollection = .SelectedCells
                                .CurrentCell = MouseDownCell
                                For Each cell As DataGridViewCell In oldSelection
                                    cell.Selected = True
                                Next
                            End If
                            If LastCurrentCell IsNot Nothing Then LastCurrentCell.Style.SelectionForeColor = SystemColors.ControlText
                            If .CurrentCell IsNot Nothing Then .CurrentCell.Style.SelectionForeColor = Color.Red
                            LastCurrentCell = .CurrentCell
                            RaiseEvent SelectionChanged(dgv)
                        End If
                    End With
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' In virtual mode, row numbers cover only the displayed rows, so a size or visibility change
    ''' renumbers them.
    ''' </summary>
    Private Sub dgv_Resize(sender As Object, e As EventArgs) Handles dgv.Resize, dgv.VisibleChanged
        UpdateRowHeaders()
    End Sub

    ''' <summary>
    ''' Makes the first visible column of the clicked row the red-marked current cell, then switches
    ''' to RowHeaderSelect and selects the row.
    ''' </summary>
    Private Sub dgv_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv.RowHeaderMouseClick
        With dgv
            For col As Integer = 0 To dgv.ColumnCount - 1
                If .Columns(col).Visible Then
                    .CurrentCell = .Item(col, e.RowIndex)
                    If LastCurrentCell IsNot Nothing Then LastCurrentCell.Style.SelectionForeColor = SystemColors.ControlText
                    If .CurrentCell IsNot Nothing Then .CurrentCell.Style.SelectionForeColor = Color.Red
                    LastCurrentCell = .CurrentCell
                    Exit For
                End If
            Next
            .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            .Rows(e.RowIndex).Selected = True
        End With
        RaiseEvent SelectionChanged(dgv)
    End Sub

    Private Sub dgv_Scroll(sender As Object, e As ScrollEventArgs) Handles dgv.Scroll
        If dgv.Visible Then
            ' Update the row headers, if applicable.
            UpdateRowHeaders()
        End If
    End Sub

    ''' <summary>
    ''' Moves the current cell off cells that are both read-only and hidden, stepping right and
    ''' wrapping to column 0 of the next row: with 4 columns, a start at (3,2) tries (0,3) next. If
    ''' the walk runs past the last row, the cell stays where it was. Read-only grids are left
    ''' alone.
    ''' </summary>
    Private Sub dgv_SelectionChanged(sender As Object, e As EventArgs) Handles dgv.SelectionChanged
        With dgv
            If .Visible AndAlso .CurrentCell IsNot Nothing Then

                Dim CurrentRow As Integer = .CurrentCell.RowIndex
                Dim CurrentCol As Integer = .CurrentCell.ColumnIndex

                Do While .Visible AndAlso Not .ReadOnly AndAlso .CurrentCell IsNot Nothing AndAlso .Item(CurrentCol, CurrentRow).ReadOnly AndAlso Not .Item(CurrentCol, CurrentRow).Visible
                    CurrentCol += 1
                    If CurrentCol > .ColumnCount - 1 Then CurrentCol = 0 : CurrentRow += 1
                    If CurrentRow > .RowCount - 1 Then Exit Sub
                Loop
                ' Setting the same cell again raises SelectionChanged again under Mono, without end.
                If .CurrentCell IsNot .Item(CurrentCol, CurrentRow) Then .CurrentCell = .Item(CurrentCol, CurrentRow)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Binds the grid, styles it and builds the context menu; every other member depends on this
    ''' having run. A colour left as Nothing is the structure's default value, so the field's system
    ''' colour is kept.
    ''' </summary>
    Public Sub Initialize(_dgv As DataGridView, Optional _GridFont As System.Drawing.Font = Nothing, Optional _GridForeColor As System.Drawing.Color = Nothing, Optional _GridBackColor As System.Drawing.Color = Nothing, Optional _ReportScaling As enumReportScaling = enumReportScaling.None, Optional _printDoc As PrintDocument = Nothing)
        dgv = _dgv
        If _GridFont Is Nothing Then _GridFont = New System.Drawing.Font("Segoe UI", 9.0!)
        If _GridForeColor <> Nothing Then GridForeColor = _GridForeColor
        If _GridBackColor <> Nothing Then GridBackColor = _GridBackColor

        With dgv
            .Font = _GridFont
            With .DefaultCellStyle
                .Font = _GridFont
                .ForeColor = GridForeColor
                .BackColor = GridBackColor
                .SelectionForeColor = System.Drawing.SystemColors.HighlightText
                .SelectionBackColor = System.Drawing.SystemColors.Highlight
            End With
            ' Turning visual styles off lets the header colours set below be painted.
            .EnableHeadersVisualStyles = False
            With .ColumnHeadersDefaultCellStyle
                .Font = New Font(_GridFont, FontStyle.Bold)
                .ForeColor = GridForeColor
                .BackColor = System.Drawing.SystemColors.Control
                .SelectionBackColor = .BackColor
                .SelectionForeColor = .ForeColor
            End With

            .DoubleBuffered(True)

            ' Set Report Scaling
            ReportScaling = _ReportScaling
            printdoc = _printDoc

            ' Copies carry no header text. SetHeadings and SetDataSource switch this to include
            ' headers, and Cut and Copy set it back before reading the clipboard content.
            .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            ' Rows are added and removed only through the menu and the public methods, not by the
            ' grid itself.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            ' Turn off column sorting
            For Each dgvc As DataGridViewColumn In .Columns
                ' IsGridSortable and the Sort item stay off until a caller makes a column
                ' sortable.
                dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

        End With

        ' Item Names are the keys the rest of the class looks up. In the captions, '&&' shows a
        ' single ampersand and '&n' marks the Print mnemonic. Without a PrintDocument no Print
        ' item exists.
        mnu = New ContextMenuStrip
        With mnu.Items
            AddMnuItem("Cut", My.Resources.CutHS, "Cut", Keys.Control Or System.Windows.Forms.Keys.X)
            AddMnuItem("Copy", My.Resources.CopyHS, "Copy", Keys.Control Or System.Windows.Forms.Keys.C)
            AddMnuItem("Paste", My.Resources.PasteHS, "Paste", Keys.Control Or System.Windows.Forms.Keys.V)
            AddMnuItem("Delete", My.Resources.DeleteHS, "Delete", Keys.Delete)
            AddMnuItem("Select All", My.Resources.ShowGridlinesHS, "SelectAll", CType(0, System.Windows.Forms.Keys))
            AddMnuItem("Undo Edit", My.Resources.Edit_UndoHS, "Undo", System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z)
            .Add(New ToolStripSeparator)
            AddMnuItem("Find...", My.Resources.FindHS, "Find", Keys.Control Or System.Windows.Forms.Keys.F)
            AddMnuItem("Find Next", My.Resources.FindNextHS, "FindNext", Keys.F3)
            AddMnuItem("Search && Replace...", My.Resources.SychronizeListHS, "Replace", CType(0, System.Windows.Forms.Keys))
            AddMnuItem("Sort by Column", My.Resources.SortHS, "Sort", CType(0, System.Windows.Forms.Keys))
            .Add(New ToolStripSeparator)
            AddMnuItem("Fill", My.Resources.FillDownHS, "Fill", CType(0, System.Windows.Forms.Keys))
            AddMnuItem("Series...", My.Resources.List_NumberedHS, "Series", CType(0, System.Windows.Forms.Keys))
            AddMnuItem("Multiply...", My.Resources.CalculatorHS, "Multiply", CType(0, System.Windows.Forms.Keys))
            AddMnuItem("Add...", My.Resources.AddTableHS, "Add", CType(0, System.Windows.Forms.Keys))
            .Add(New ToolStripSeparator)
            AddMnuItem("Append Rows...", My.Resources.TileWindowsHorizontallyHS, "Append", CType(0, System.Windows.Forms.Keys))
            AddMnuItem("Insert Row", My.Resources.IndentHS, "Insert", CType(0, System.Windows.Forms.Keys))
            AddMnuItem("Duplicate Row", My.Resources.DoubleRightArrowHS, "DuplicateRow", CType(0, System.Windows.Forms.Keys))
            AddMnuItem("Delete Rows", My.Resources.OutdentHS, "DeleteRows", CType(0, System.Windows.Forms.Keys))
            AddMnuItem("Clear Table", My.Resources.DeleteFolderHS, "ClearTable", CType(0, System.Windows.Forms.Keys))
            .Add(New ToolStripSeparator)
            AddMnuItem("Display Statistics...", My.Resources.CalculatorHS, "Stats", CType(0, System.Windows.Forms.Keys))
            .Add(New ToolStripSeparator)
            AddMnuItem("Export to Excel...", My.Resources.Excel, "Excel", CType(0, System.Windows.Forms.Keys))
            If printdoc IsNot Nothing Then AddMnuItem("Pri&nt...", My.Resources.PrintHS, "Print", CType(0, System.Windows.Forms.Keys))
            AddMnuItem("Create PDF...", My.Resources.PDF, "PDF", CType(0, System.Windows.Forms.Keys))
        End With
        Me.dgv.ContextMenuStrip = mnu
    End Sub

    ''' <summary>
    ''' Passes the items to the List overload of SetColumnFormat.
    ''' </summary>
    Public Sub iSetColumnFormat(ColumnType As enumColumnTypes, col As Integer, Optional ComboItems As List(Of String) = Nothing)
        SetColumnFormat(ColumnType, col, ComboItems)
    End Sub

    ''' <summary>
    ''' Visibility is recomputed on every opening. Editing items hide on a read-only grid; Append
    ''' and Insert Row also need an unbound grid and AllowRowChange; Delete Rows and Clear Table
    ''' need AllowRowChange. Paste is disabled without clipboard text, and Sort needs a sortable
    ''' column on an editable grid outside virtual mode.
    ''' </summary>
    Private Sub mnu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnu.Opening
        mnu.Items("Add").Visible = Not dgv.ReadOnly
        mnu.Items("Append").Visible = Not dgv.ReadOnly AndAlso dgv.DataSource Is Nothing AndAlso m_AllowRowChange
        mnu.Items("Cut").Visible = Not dgv.ReadOnly
        mnu.Items("Delete").Visible = Not dgv.ReadOnly
        mnu.Items("DeleteRows").Visible = Not dgv.ReadOnly AndAlso m_AllowRowChange
        mnu.Items("DuplicateRow").Visible = Not dgv.ReadOnly AndAlso m_AllowRowChange AndAlso dgv.SelectedRows.Count = 1 And False
        mnu.Items("ClearTable").Visible = Not dgv.ReadOnly AndAlso m_AllowRowChange
        mnu.Items("Fill").Visible = Not dgv.ReadOnly
        mnu.Items("Insert").Visible = Not dgv.ReadOnly AndAlso dgv.DataSource Is Nothing AndAlso m_AllowRowChange
        mnu.Items("Multiply").Visible = Not dgv.ReadOnly
        mnu.Items("Paste").Visible = Not dgv.ReadOnly
        mnu.Items("Replace").Visible = Not dgv.ReadOnly
        mnu.Items("Paste").Enabled = Clipboard.ContainsText
        mnu.Items("Sort").Visible = IsGridSortable() And Not (dgv.ReadOnly Or dgv.VirtualMode)

        mnu.Items("Series").Visible = Not dgv.ReadOnly
        ' Separators hide along with the editing items on a read-only grid.
        For Each itm As ToolStripItem In mnu.Items
            If TypeOf itm Is ToolStripSeparator Then
                itm.Visible = Not dgv.ReadOnly
            End If
        Next

    End Sub

    ''' <summary>
    ''' Forwards a percentage as ProgressChanged, with this editor as sender.
    ''' </summary>
    Private Sub ProgressChangedHandler(sender As Object, Percent As Integer)
        RaiseEvent ProgressChanged(Me, New ProgressEventArgs(Percent, False))
    End Sub

    ''' <summary>
    ''' Dispatches every menu item by its Name. In order, it closes the menu, maps the name to a
    ''' ContextMenuTypeEnum, measures the selection once, raises BeforeContextMenu (which may
    ''' cancel), turns the grid's new row off, finishes or handles an edit in progress, runs the
    ''' action and raises AfterContextMenu. Every undo step of one action shares the tick count tc,
    ''' so one Undo reverts the whole action.
    ''' </summary>
    Private Async Sub mnu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnu.ItemClicked
        Dim ar As String

        With dgv
            Dim OldAllowUserRows As Boolean = .AllowUserToAddRows
            Try
                mnu.Close()
                Dim Action As String = e.ClickedItem.Name
                Dim cea As New ContextMenuEventArgs
                ' Names with no case here leave cea's ContextMenuType unset.
                Select Case Action
                    Case "Fill" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Fill
                    Case "Cut" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Cut
                    Case "Copy" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Copy
                    Case "Paste" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Paste
                    Case "Delete" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Delete
                    Case "SelectAll" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.SelectAll
                    Case "Undo" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Undo
                    Case "Find" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Find
                    Case "Search" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Replace
                    Case "Add" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Add
                    Case "Multiply" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Multiply
                    Case "Series" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Series
                    Case "Append" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.AppendRows
                    Case "Insert" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.InsertRows
                    Case "DuplicateRow" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.DuplicateRow
                    Case "DeleteRows" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows
                    Case "ClearTable" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.ClearTable
                    Case "Print" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Print
                    Case "PDF" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.PDF
                    Case "Excel" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Excel
                    Case "Stats" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Stats
                    Case "Sort" : cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Sort
                End Select

                ' The bounds are taken once, before any rows change, and every branch reuses them.
                ' A selection of rows 3 to 7 gives RowIndex 3 and RowCount 5; an empty selection
                ' gives 0 and 0.
                Dim MinRow As Integer = MinRowSel()
                Dim MinCol As Integer = MinColSel()
                Dim MaxRow As Integer = MaxRowSel()
                Dim MaxCol As Integer = MaxColSel()
                cea.RowIndex = MinRow
                cea.RowCount = MaxRow - MinRow + 1
                RaiseEvent BeforeContextMenu(Me, cea)

                ' Return if cancelled
                If cea.Cancel Then Exit Sub
                ' Shared UndoID for every step this action records.
                Dim tc As Integer = My.Computer.Clock.TickCount

                ' Prevent an exception if the user attempts to delete beyond the last row in grid.
                .AllowUserToAddRows = False

                ' While a cell is being edited, Delete works inside the editor text and returns
                ' without touching cells: with no text selected it removes the character after the
                ' caret, otherwise the selected text. Every action but Copy ends the edit first,
                ' so the typed value is committed before the action reads the grid.
                If .IsCurrentCellInEditMode Then ' Cell Edit Mode
                    If Action = "Delete" Then
                        If TypeOf (.EditingControl) Is TextBox Then
                            With CType(.EditingControl, TextBox)
                                If .SelectedText = "" Then
                                    Dim iPos As Integer = .SelectionStart
                                    If iPos <= .Text.Length - 1 Then
                                        .Text = .Text.Remove(iPos, 1)
                                        .SelectionStart = iPos
                                    End If
                                Else
                                    .SelectedText = ""
                                End If
                            End With
                        End If
                        Exit Sub
                    End If

                    If Action = "Copy" Then
                        Clipboard.SetText(.CurrentCell.Value.ToString)
                    Else
                        .EndEdit()
                    End If
                End If

                ' Copies FirstCellValue into every selected writable cell, one undo step each:
                ' with rows 4 to 6 of one column selected and 7 in row 4, rows 5 and 6 become 7.
                ' Unlike AutoFill, only selected cells change.
                If Action = "Fill" Then
                    ' Fill (Same action as autofill)
                    System.Windows.Forms.Application.UseWaitCursor = True
                    Dim BaseValue As Object = FirstCellValue()
                    For Each dgc As DataGridViewCell In .SelectedCells
                        If Not dgc.ReadOnly Then
                            AddUndo(dgc.ColumnIndex, dgc.RowIndex, enumUndoAction.ChangeCell, tc)
                            dgc.Value = BaseValue
                        End If
                    Next
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New System.EventArgs)

                ElseIf Action = "Cut" Then
                    ' Cut
                    System.Windows.Forms.Application.UseWaitCursor = True
                    ' Cut empties each selected writable cell to DBNull after the clipboard
                    ' receives the selection.
                    .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Clipboard.SetDataObject(.GetClipboardContent())
                    For Each dgc As DataGridViewCell In .SelectedCells
                        If Not dgc.ReadOnly Then
                            AddUndo(dgc.ColumnIndex, dgc.RowIndex, enumUndoAction.ChangeCell, tc)
                            dgc.Value = DBNull.Value
                        End If
                    Next
                    RaiseEvent AfterContextMenu(Me, cea)
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New System.EventArgs)

                ElseIf Action = "Copy" Then
                    ' Copy
                    System.Windows.Forms.Application.UseWaitCursor = True
                    ' Only the text form of the grid's clipboard content is kept, placed on the
                    ' clipboard in a new DataObject holding that one format. With nothing
                    ' selected, GetClipboardContent is Nothing and the clipboard is left as it
                    ' was.
                    Dim oldDO As DataObject = New DataObject
                    .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    If .GetClipboardContent IsNot Nothing Then
                        Dim n As IDataObject = .GetClipboardContent
                        ' Copy only text data
                        If (n.GetDataPresent(DataFormats.Text)) Then
                            oldDO.SetData(DataFormats.Text, n.GetData(DataFormats.Text, True))
                            Clipboard.SetDataObject(oldDO)
                        End If
                    End If
                ElseIf Action = "Paste" Then
                    ' Paste
                    System.Windows.Forms.Application.UseWaitCursor = True
                    ' Paste has two modes, chosen below: a block laid out from the selection's
                    ' top-left cell, or one value repeated over the selection.
                    Dim pasted As String
                    Dim AsPicks As Boolean
                    ' Autosizing is off during the paste and restored afterwards, so columns are
                    ' not remeasured after every cell.
                    Dim AutoSizeCols As DataGridViewAutoSizeColumnsMode = .AutoSizeColumnsMode
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                    .SuspendLayout()

                    Try
                        pasted = CStr(Clipboard.GetDataObject.GetData(DataFormats.Text, True))
                    Catch ex As Exception
                        MessageBox.Show("Unable to get data from clipboard.")
                        Exit Sub
                    End Try

                    ' CRLF line ends become CR before splitting, and empty lines are dropped: two
                    ' tab-separated lines with a blank line between them give two lines, so a
                    ' blank line in the source leaves no blank row.
                    pasted = pasted.Replace(vbNewLine, vbCr)
                    Dim splitted As String() = pasted.Split(vbCr.ToCharArray, StringSplitOptions.RemoveEmptyEntries)

                    ' Determine if paste buffer represents a block of data
                    AsPicks = (.SelectedCells.Count <= 1) OrElse (splitted.Length > 1) OrElse (splitted(0).Split(vbTab).Length > 1)

                    ' Block mode is chosen when at most one cell is selected, the text has several
                    ' lines, or its first line has a tab; a single value pasted over a larger
                    ' selection goes to the repeat branch. In block mode, a two-dimensional paste
                    ' cancels an edit in progress, so the editor's text does not overwrite the
                    ' first cell.
                    If AsPicks Then
                        ' pasting multiple rows or columns

                        If .IsCurrentCellInEditMode AndAlso (splitted.Length > 1) AndAlso (splitted(0).Split(vbTab).Length > 1) Then .CancelEdit()

                        ' Finds the DataTable behind the grid. It accepts a DataSet with
                        ' DataMember, a DataTable, or a BindingSource whose DataSource chain
                        ' reaches one within four levels, taking DataMember from the level that
                        ' refers to the DataSet. Any other source leaves Nothing, and values go
                        ' straight into grid cells.
                        Dim dataTable As DataTable = Nothing
                        If TypeOf (.DataSource) Is DataSet Then
                            dataTable = CType(.DataSource, DataSet).Tables(.DataMember)
                        ElseIf TypeOf (.DataSource) Is DataTable Then
                            dataTable = CType(.DataSource, DataTable)
                        ElseIf TypeOf (.DataSource) Is BindingSource Then
                            Dim bs As BindingSource = CType(.DataSource, BindingSource)
                            If TypeOf (bs.DataSource) Is DataSet Then
                                Dim ds As DataSet = CType(bs.DataSource, DataSet)
                                Dim TableName As String = bs.DataMember
                                dataTable = ds.Tables(TableName)
                            ElseIf TypeOf (bs.DataSource) Is DataTable Then
                                dataTable = CType(bs.DataSource, DataTable)
                            ElseIf TypeOf (bs.DataSource.datasource) Is DataSet Then
                                Dim ds As DataSet = CType(bs.DataSource.datasource, DataSet)
                                Dim TableName As String = bs.DataSource.DataMember
                                dataTable = ds.Tables(TableName)
                            ElseIf TypeOf (bs.DataSource.datasource.datasource) Is DataSet Then
                                Dim ds As DataSet = CType(bs.DataSource.datasource.datasource, DataSet)
                                Dim TableName As String = bs.DataSource.datasource.DataMember
                                dataTable = ds.Tables(TableName)
                            ElseIf TypeOf (bs.DataSource.datasource.datasource.datasource) Is DataSet Then
                                Dim ds As DataSet = CType(bs.DataSource.datasource.datasource.datasource, DataSet)
                                Dim TableName As String = bs.DataSource.datasource.datasource.DataMember
                                dataTable = ds.Tables(TableName)
                            End If
                        Else
                            dataTable = Nothing
                        End If

                        ' Line r goes to row MinRow + r, starting at MinCol.
                        For r As Integer = 0 To splitted.Length - 1
                            Dim spt() As String = splitted(r).Split(vbTab)
                            Dim rowIndex As Integer = r + MinRow
                            Dim colIndex As Integer = MinCol
                            Dim dataRow As DataRow = Nothing

                            ' check to see if new row has to be added
                            If dataTable Is Nothing AndAlso rowIndex > dgv.Rows.Count - 1 AndAlso splitted(r).Trim <> "" Then
                                ' In an unbound grid, a row is appended when the line falls past
                                ' the end and is not blank.
                                dgv.Rows.Add()
                            End If

                            If rowIndex <= .RowCount - 1 Then
                                ' row already exists

                                If dataTable IsNot Nothing Then dataRow = dataTable.Rows(rowIndex)
                            Else
                                ' A read-only grid gains no rows: pasting stops at the first line
                                ' past the end.
                                If .ReadOnly Then Exit For

                                ' Add row if possible
                                If dataTable Is Nothing Then
                                    .RowCount += 1
                                Else
                                    ' A bound grid gets a new DataRow instead, filled by column
                                    ' Name and added to the table after the line is done.
                                    dataRow = dataTable.NewRow()
                                End If
                            End If

                            For cc As Integer = 0 To spt.Length - 1
                                ' Fields beyond the last column fail the range test and are
                                ' dropped. A new bound row has no grid cell yet, so the read-only
                                ' test is skipped for it.
                                If colIndex <= .ColumnCount - 1 AndAlso
                                    (rowIndex > .RowCount - 1 OrElse Not .Item(colIndex, rowIndex).ReadOnly) Then
                                    ' Store value
                                    Dim val As Object = spt(cc)
                                    ' An empty field stores DBNull rather than an empty string.
                                    If spt(cc) = "" Then val = DBNull.Value
                                    ' A value goes through the grid, with an undo step, when there
                                    ' is no table, when the row comes before the grid's last row,
                                    ' or when the column is not data-bound. Otherwise it is set on
                                    ' the DataRow by column Name and records no undo step.
                                    If dataTable Is Nothing OrElse rowIndex < .RowCount - 1 OrElse Not .Columns(colIndex).IsDataBound Then
                                        AddUndo(colIndex, rowIndex, enumUndoAction.ChangeCell, tc)
                                        ' Text that IsNumeric accepts in the current culture is
                                        ' stored as a Double parsed in that culture, so '2,5'
                                        ' becomes 2.5 where ',' is the decimal separator; other
                                        ' text is stored as it is.
                                        If IsNumeric(val) Then .Item(colIndex, rowIndex).Value = Double.Parse(val) Else .Item(colIndex, rowIndex).Value = val
                                    Else
                                        ' If bound, load value into DataTable
                                        dataRow(.Columns(colIndex).Name) = val
                                    End If
                                End If

                                ' Advance column index appropriately
                                Do
                                    ' Hidden columns are stepped over, so each field lands in the
                                    ' next visible column.
                                    colIndex += 1
                                Loop While colIndex < .ColumnCount - 1 AndAlso Not .Columns(colIndex).Visible
                            Next
                            ' Rows taken from the table already belong to it, so Add throws for
                            ' them and the exception is swallowed; only rows made by NewRow are
                            ' actually added.
                            If dataTable IsNot Nothing Then
                                Try
                                    dataTable.Rows.Add(dataRow)
                                Catch ex As Exception
                                End Try
                            End If
                        Next
                        .AutoSizeColumnsMode = AutoSizeCols
                        ' The event reports as many rows as lines were pasted.
                        cea.RowCount = splitted.Length
                    Else

                        ' Paste wrapping into grid (ie, all data)
                        For r As Integer = 0 To MaxRow - MinRow
                            ' Repeat mode: row r of the selection takes line r mod the line count
                            ' and field i mod the field count, so a single copied value '5' over a
                            ' 3 by 2 selection fills all six cells. Values are written as text,
                            ' without block mode's DBNull or Double conversion.
                            Dim spt() As String = splitted(r Mod splitted.Length).Split(vbTab)
                            Dim c As Integer = MinCol

                            For i As Integer = 0 To MaxCol - MinCol
                                Dim rowIndex As Integer = MinRow + r
                                If rowIndex <= .RowCount - 1 AndAlso c <= .ColumnCount - 1 AndAlso Not .Item(c, rowIndex).ReadOnly Then
                                    AddUndo(c, rowIndex, enumUndoAction.ChangeCell, tc)
                                    .Item(c, rowIndex).Value = spt(i Mod spt.Length)
                                End If
                                Do
                                    c += 1
                                Loop While c < .ColumnCount - 1 AndAlso Not .Columns(c).Visible
                            Next
                        Next
                        cea.RowCount = MaxRow - MinRow + 1
                    End If
                    ' Layout resumes, and the whole paste counts as one modification.
                    .ResumeLayout(True)
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New System.EventArgs)
                ElseIf Action = "Delete" Then
                    System.Windows.Forms.Application.UseWaitCursor = True
                    ' Clears the whole selection rectangle to DBNull, unselected cells inside it
                    ' included. Read-only cells are kept, and each cleared cell gets an undo step.
                    For r As Integer = MinRow To MaxRow
                        ' Keep track of current index for undo
                        For c As Integer = MinCol To MaxCol
                            If Not .Item(c, r).ReadOnly Then
                                AddUndo(c, r, enumUndoAction.ChangeCell, tc)
                                .Item(c, r).Value = DBNull.Value
                            End If
                        Next
                    Next
                    RaiseEvent AfterContextMenu(Me, New ContextMenuEventArgs(ContextMenuEventArgs.ContextMenuTypeEnum.Delete))
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New System.EventArgs)
                ElseIf Action = "SelectAll" Then
                    System.Windows.Forms.Application.UseWaitCursor = True
                    .SelectAll()

                ElseIf Action = "Undo" Then
                    Undo()

                ElseIf Action Like "Find*" Then
                    ' Find and Find Next search column by column from top to bottom, skipping
                    ' hidden cells, and compare upper-cased text with Like, so *, ? and # act as
                    ' wildcards. Find starts at (0,0) after prompting. Find Next starts one row
                    ' below the current cell, or at the top of the next column when the current
                    ' cell is in the last row.
                    Dim bSubset As Boolean = (.SelectedCells.Count > 1)
                    Dim CurrRow As Integer
                    Dim CurrCol As Integer
                    If Action = "Find" Then
                        sFind = InputBox(String.Format("Enter the string to find {0}. The case will be ignored. You may enter wildcard characters to broaden the search (for example, '*Test*' will match 'MyTEST' and 'Testing'):", IIf(bSubset, "within the selected cells", "anywhere in the grid")), "Find", sFind)
                        ' An empty or cancelled prompt ends the action.
                        If sFind = "" Then Exit Sub
                    Else
                        CurrRow = .CurrentCell.RowIndex + 1 'Must start looking at the next row
                        CurrCol = .CurrentCell.ColumnIndex
                        If CurrRow > dgv.RowCount - 1 Then
                            CurrRow = 0
                            CurrCol += 1
                            If CurrCol > .ColumnCount - 1 Then
                                Exit Sub
                            End If
                        End If
                    End If
                    System.Windows.Forms.Application.UseWaitCursor = True
                    For i As Integer = CurrCol To dgv.ColumnCount - 1
                        For j As Integer = IIf(i = CurrCol, CurrRow, 0) To dgv.RowCount - 1
                            ' Only cells whose value is not Nothing are compared; a DBNull value's
                            ' text is empty.
                            If .Item(i, j).Value IsNot Nothing AndAlso .Item(i, j).Value.ToString.ToUpper Like sFind.ToUpper AndAlso .Item(i, j).Visible Then
                                .ClearSelection()
                                .CurrentCell = .Item(i, j)
                                .CurrentCell.Selected = True
                                ' The match becomes the only selection and is scrolled to the
                                ' top-left. Return skips AfterContextMenu, while Finally still
                                ' runs.
                                .FirstDisplayedCell = .CurrentCell
                                Return
                            End If
                        Next
                    Next
                    MessageBox.Show(String.Format("No more occurrences of '{0}' were found.", sFind), "Find", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf Action = "Replace" Then
                    Dim bSubset As Boolean = (.SelectedCells.Count > 1)
                    ' Replace matches case-sensitively with Like and substitutes with
                    ' String.Replace; the default it offers is the last search with its asterisks
                    ' removed.
                    sFind = InputBox(String.Format("Enter the exact string to search for {0}. The case will NOT be ignored (for example, if you enter 'abc' as the search string and 'XYZ' as the replace string, a cell like 'Testabc' will be changed to 'TestXYZ'):", IIf(bSubset, "within the selected cells", "anywhere in the grid")), "Search", sFind.Replace("*", ""))

                    If sFind = "" Then Exit Sub
                    Dim sReplace As String = InputBox(String.Format("Now enter the string to replace it with. Note that ALL occurrences of '{0}' throughout the entire grid will be replaced without confirmation. Use the special character ~ to indicate that you want to replace the string with nothing.", sFind), "Replace", sFind)
                    If sReplace = "" Then Exit Sub
                    ' An empty reply cancels, so '~' stands for replacing with nothing.
                    If sReplace = "~" Then sReplace = ""
                    Dim StartRow As Integer = 0
                    Dim StartCol As Integer = 0
                    Dim numReplacements As Integer = 0
                    System.Windows.Forms.Application.UseWaitCursor = True
                    ' With several cells selected, only those are searched. Otherwise every cell
                    ' is searched row by row, each match becoming the selection as it changes, so
                    ' the selection ends on the last match. Each changed cell counts once however
                    ' often the text occurs: 'a-a' with 'a' replaced by 'b' becomes 'b-b' and adds
                    ' 1.
                    If bSubset Then
                        For Each dgvc As DataGridViewCell In .SelectedCells
                            If Not dgvc.ReadOnly AndAlso dgvc.Value IsNot Nothing AndAlso dgvc.Value.ToString Like "*" & sFind & "*" Then
                                AddUndo(dgvc.ColumnIndex, dgvc.RowIndex, enumUndoAction.ChangeCell, tc)
                                dgvc.Value = dgvc.Value.ToString.Replace(CStr(sFind), sReplace)
                                numReplacements += 1
                            End If
                        Next
                    Else
                        For i As Integer = StartRow To dgv.RowCount - 1
                            For j As Integer = StartCol To dgv.ColumnCount - 1
                                If Not .Item(j, i).ReadOnly AndAlso .Item(j, i).Value IsNot Nothing AndAlso .Item(j, i).Value.ToString Like "*" & sFind & "*" Then
                                    .ClearSelection()
                                    .Item(j, i).Selected = True
                                    AddUndo(j, i, enumUndoAction.ChangeCell, tc)
                                    .Item(j, i).Value = .Item(j, i).Value.ToString.Replace(CStr(sFind), sReplace)
                                    numReplacements += 1
                                End If
                            Next
                        Next
                    End If
                    MessageBox.Show("A total of " & numReplacements & " replacements were made.", "Search & Replace", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ElseIf Action Like "Sort*" Then
                    System.Windows.Forms.Application.UseWaitCursor = True
                    ' Do not sort ReadOnly columns
                    If Not .Columns(.CurrentCell.ColumnIndex).ReadOnly Then
                        ' Sorts ascending on the current cell's column, unless that column is
                        ' read-only.
                        dgv.Sort(.Columns(.CurrentCell.ColumnIndex), System.ComponentModel.ListSortDirection.Ascending)
                        m_IsModified = True
                        RaiseEvent HasBeenModified(Me, New System.EventArgs)
                    End If
                ElseIf Action = "Add" Then
                    ' The reply's commas become dots because Val reads only '.' as the decimal
                    ' point. Val yields 0 for text that does not start with a number, and the
                    ' amount is rounded to four decimals, so '1,23456' adds 1.2346.
                    ar = InputBox("Enter the number to add to each selected cell (enter negative value to subtract):", "Add To Selected Values", "0")
                    If ar = "" Then Exit Sub
                    ar = ar.Replace(",", ".")
                    System.Windows.Forms.Application.UseWaitCursor = True
                    For Each dgvc As DataGridViewCell In .SelectedCells
                        If Not dgvc.ReadOnly AndAlso IsNumeric(dgvc.Value) Then
                            AddUndo(dgvc.ColumnIndex, dgvc.RowIndex, enumUndoAction.ChangeCell, tc)
                            ' += on an Object value is late-bound, so numeric text and numbers
                            ' both add; only cells IsNumeric accepts are touched.
                            dgvc.Value += Math.Round(Val(ar), 4)
                        End If
                    Next
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New System.EventArgs)

                ElseIf Action = "Multiply" Then
                    ' Parsed as in Add; a reply that Val reads as 0 sets every selected numeric
                    ' cell to 0.
                    ar = InputBox("Enter the number to multiply by each selected cell:", "Multiply By Selected Values", "1")
                    If ar = "" Then Exit Sub
                    ar = ar.Replace(",", ".")
                    System.Windows.Forms.Application.UseWaitCursor = True
                    For Each dgvc As DataGridViewCell In .SelectedCells
                        If Not dgvc.ReadOnly AndAlso IsNumeric(dgvc.Value) Then
                            AddUndo(dgvc.ColumnIndex, dgvc.RowIndex, enumUndoAction.ChangeCell, tc)
                            dgvc.Value *= Math.Round(Val(ar), 4)
                        End If
                    Next
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New System.EventArgs)

                    ' Create Series based on period between data points
                ElseIf Action = "Series" Then
                    ' A date series needs the first cell to hold a date and the selection to span
                    ' one column. Each later row gets start + period × steps computed from the
                    ' first cell, formatted as text with MyDateTimeFormat.
                    If IsDate(FirstCellValue()) AndAlso MinCol = MaxCol Then
                        Dim Period As String = InputBox("Enter the number of hours between values in the series:", "Create Series", "1")
                        If Period = "" Then Exit Sub
                        Period = Period.Replace(",", ".")
                        If Not IsNumeric(Period) Then
                            WarningMsg("You must enter a valid number of hours.", "", Nothing, False, "WRDB Warning")
                            Exit Sub
                        End If
                        Dim PeriodHours As Double = Val(Period)
                        Dim Col As Integer = MinCol
                        Dim NewDate As Date = CDate(FirstCellValue())
                        ' With a single cell selected, the end date sets the row count: MaxRow =
                        ' MinRow + hours ÷ period, rounded by CInt with halves going to even. From
                        ' midnight to midnight the next day with a 6-hour period, MaxRow is MinRow
                        ' + 4.
                        If MinRow = MaxRow Then
                            Dim strEndDate As String = InputBox("Because only a single cell was selected, you can now specify the maximum date you want and the appropriate number of rows below will be filled:", "Create Series", CStr(NewDate.AddMonths(1)))
                            If strEndDate = "" Then Exit Sub
                            If Not IsDate(strEndDate) OrElse CDate(strEndDate) <= NewDate Then
                                WarningMsg("You must enter a valid date that is larger that the starting date.", "", Nothing, False, "WRDB Warning")
                                Exit Sub
                            End If
                            MaxRow = CInt(MinRow + CDate(strEndDate).Subtract(NewDate).TotalHours / PeriodHours)
                            ' Grows the grid when the series runs past the last row; setting
                            ' RowCount applies to unbound grids.
                            If MaxRow > dgv.RowCount - 1 Then
                                dgv.RowCount = MaxRow + 1
                            End If
                        End If
                        System.Windows.Forms.Application.UseWaitCursor = True
                        ' DoEvents lets the wait cursor show before the loop runs.
                        System.Windows.Forms.Application.DoEvents()

                        ' The last cell is recorded and cleared before the loop, which then writes
                        ' it again.
                        AddUndo(Col, MaxRow, enumUndoAction.ChangeCell, tc)
                        .Item(Col, MaxRow).Value = DBNull.Value
                        For Row As Integer = MinRow + 1 To MaxRow
                            AddUndo(Col, Row, enumUndoAction.ChangeCell, tc)
                            ' Calculate incrementally from first cell
                            .Item(Col, Row).Value = DateAdd(DateInterval.Minute, PeriodHours * (Row - MinRow) * 60, NewDate).ToString(MyDateTimeFormat)
                        Next
                        m_IsModified = True
                        RaiseEvent HasBeenModified(Me, New System.EventArgs)
                    ElseIf IsNumeric(FirstCellValue()) AndAlso MinCol = MaxCol Then
                        ' Increment series by arbitrary value
                        Dim Period As String = InputBox("Enter the number to increment values in the series:", "Create Series", "1")
                        If Period = "" Then Exit Sub
                        Period = Period.Replace(",", ".")
                        If Not IsNumeric(Period) Then
                            WarningMsg("You must enter a valid number.", "", Nothing, False, "WRDB Warning")
                            Exit Sub
                        End If
                        ' A numeric series works like the date series with a plain step: row k
                        ' below the first gets the first value + step × k, rounded to four
                        ' decimals.
                        Dim Col As Integer = MinCol
                        Dim PeriodNumber As Double = Val(Period)
                        Dim Num As Double = Val(FirstCellValue())
                        If MinRow = MaxRow Then
                            Period = InputBox("Because only a single cell was selected, you can now specify the maximum value you want and the appropriate number of rows below will be filled:", "Create Series", CStr(Num + 100))
                            If Period = "" Then Exit Sub
                            If Not IsNumeric(Period) OrElse Val(Period) <= Num Then
                                WarningMsg("You must enter a valid number that is larger that the starting value.", "", Nothing, False, "WRDB Warning")
                                Exit Sub
                            End If
                            ' For a single cell, the end value sets the row count: start 10, step
                            ' 5 and end 30 give MaxRow = MinRow + 4. CInt rounds halves to even
                            ' here too, and the grid grows only when unbound.
                            MaxRow = CInt(MinRow + (Val(Period) - Num) / PeriodNumber)
                            If MaxRow > dgv.RowCount - 1 AndAlso dgv.DataSource Is Nothing Then
                                dgv.RowCount = MaxRow + 1
                            End If
                        End If
                        System.Windows.Forms.Application.UseWaitCursor = True
                        System.Windows.Forms.Application.DoEvents()

                        AddUndo(Col, MaxRow, enumUndoAction.ChangeCell, tc)
                        .Item(Col, MaxRow).Value = DBNull.Value
                        For Row As Integer = MinRow + 1 To MaxRow
                            AddUndo(Col, Row, enumUndoAction.ChangeCell, tc)
                            ' Each value is computed from the first cell, not from the previous
                            ' one, so rounding does not accumulate.
                            .Item(Col, Row).Value = Math.Round(.Item(Col, MinRow).Value + PeriodNumber * (Row - MinRow), 4)
                        Next
                        m_IsModified = True
                        RaiseEvent HasBeenModified(Me, New System.EventArgs)
                    Else
                        WarningMsg("You must select either a single cell or a range of cells in a single column beginning with a valid date or number before a series can be created.", "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    End If
                ElseIf Action = "Append" Then
                    ' A cancelled or non-numeric reply reads as 0 through Val and ends the action.
                    Dim NumRows As Integer = CInt(Val(InputBox("Enter the number of rows to append to the bottom of the grid:", "Append Rows", "10")))
                    If NumRows = 0 Then Exit Sub

                    System.Windows.Forms.Application.UseWaitCursor = True

                    ' The event is told the first new row and how many rows were appended, rather
                    ' than the selection.
                    cea.RowIndex = .RowCount
                    cea.RowCount = NumRows

                    ' Append is offered only for unbound grids, where RowCount can grow.
                    .RowCount += NumRows
                    ' Scrolls to the first new row, then selects every new cell and records an
                    ' InsertRow step per row, so one Undo removes them all.
                    .FirstDisplayedCell = .Item(1, .RowCount - NumRows)
                    For r As Integer = .RowCount - NumRows To .RowCount - 1
                        AddUndo(0, r, enumUndoAction.InsertRow, tc)
                        For c As Integer = 0 To .ColumnCount - 1
                            .Item(c, r).Selected = True
                        Next
                    Next
                    RenumberRows()
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New System.EventArgs)
                ElseIf Action = "Insert" Then
                    System.Windows.Forms.Application.UseWaitCursor = True
                    ' Insert Row adds as many rows as the selection spans: with rows 4 to 6
                    ' selected, three empty rows go in at 4 and the old rows move to 7 to 9. In
                    ' virtual mode the count simply grows at the end.
                    If .VirtualMode Then
                        .RowCount += MaxRow - MinRow + 1
                    Else
                        .Rows.Insert(MinRow, MaxRow - MinRow + 1)
                    End If
                    ' The first visible column of MinRow becomes current, and the inserted rows
                    ' are selected and recorded as InsertRow steps.
                    If .RowCount > 0 Then
                        For c As Integer = 0 To .ColumnCount - 1
                            If .Columns(c).Visible Then
                                .CurrentCell = .Item(c, MinRow)
                                Exit For
                            End If
                        Next
                    End If
                    For r As Integer = MinRow To MaxRow
                        AddUndo(0, r, enumUndoAction.InsertRow, tc)
                        For c As Integer = 0 To .ColumnCount - 1
                            .Item(c, r).Selected = True
                        Next
                    Next
                    RenumberRows()
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New System.EventArgs)

                ElseIf Action = "DuplicateRow" Then

                ElseIf Action = "DeleteRows" Then
                    Dim AutoSizeCols As DataGridViewAutoSizeColumnsMode = .AutoSizeColumnsMode
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                    System.Windows.Forms.Application.UseWaitCursor = True
                    ' Undo pops newest first, so the order of pushes matters: every cell value is
                    ' recorded first, then one DeleteRow step per row at MinRow. Undo therefore
                    ' reinserts the empty rows before it restores the values into them.
                    Dim numRowsToDelete As Integer = MaxRow - MinRow + 1
                    ' Set undo information for all rows to be deleted
                    For dRow As Integer = MinRow To Math.Min(MaxRow, .Rows.Count - 1)
                        For c As Integer = 0 To .ColumnCount - 1
                            AddUndo(c, dRow, enumUndoAction.ChangeCell, tc)
                        Next
                    Next
                    ' Now record everything that will be deleted
                    For d As Integer = 1 To numRowsToDelete
                        ' Every step names MinRow, because each removal shifts the next row up to
                        ' that index.
                        AddUndo(0, MinRow, enumUndoAction.DeleteRow, tc)
                    Next

                    ' Now delete the row(s)
                    For n As Integer = 1 To numRowsToDelete
                        ' Virtual mode just shortens the row count. A BindingSource removes the
                        ' row's bound item, a DataSet removes the table row at the grid index, and
                        ' otherwise the grid row itself is removed.
                        If .VirtualMode Then
                            .RowCount -= 1
                        ElseIf .DataSource Is Nothing Then
                            .Rows.RemoveAt(MinRow)
                        ElseIf TypeOf (.DataSource) Is BindingSource Then
                            CType(.DataSource, BindingSource).Remove(dgv.Rows(MinRow).DataBoundItem)
                        ElseIf TypeOf (.DataSource) Is DataSet Then
                            CType(.DataSource, DataSet).Tables(.DataMember).Rows.RemoveAt(MinRow)
                        Else
                            .Rows.RemoveAt(MinRow)
                        End If
                        ' A handler that sets Cancel on the progress args stops further removals;
                        ' rows already removed stay removed.
                        Dim pe As New ProgressEventArgs(CInt(n * 100 / numRowsToDelete), True)
                        RaiseEvent ProgressChanged(Me, pe)
                        If pe.Cancel Then Exit For
                    Next
                    RaiseEvent ProgressComplete(Me)
                    ' Afterwards the cursor goes to the first visible column of MinRow, or of the
                    ' last row when the deletion reached the end.
                    If .RowCount > 0 Then
                        For c As Integer = 0 To .ColumnCount - 1
                            If .Columns(c).Visible Then
                                .CurrentCell = .Item(c, Math.Min(MinRow, .Rows.Count - 1))
                                Exit For
                            End If
                        Next
                    End If
                    RenumberRows()
                    .AutoSizeColumnsMode = AutoSizeCols
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New System.EventArgs)
                ElseIf Action = "ClearTable" Then
                    ' Remove all rows
                    System.Windows.Forms.Application.UseWaitCursor = True
                    .SuspendLayout()
                    ' Clear Table removes row 0 over and over, recording each row's values and a
                    ' DeleteRow at 0 first. Undo therefore rebuilds the table from the bottom up,
                    ' each row inserted at the top and refilled, ending in the original order.
                    Dim numRowsToDelete As Integer = dgv.Rows.Count
                    Dim AutoSizeCols As DataGridViewAutoSizeColumnsMode = .AutoSizeColumnsMode
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                    System.Windows.Forms.Application.DoEvents()

                    dgv.SuspendLayout()
                    For n As Integer = 1 To numRowsToDelete
                        For c As Integer = 0 To .ColumnCount - 1
                            AddUndo(c, 0, enumUndoAction.ChangeCell, tc)
                        Next
                        AddUndo(0, 0, enumUndoAction.DeleteRow, tc)
                        ' Rows.RemoveAt is used whatever the data source.
                        .Rows.RemoveAt(0)

                        Dim pe As New ProgressEventArgs(CInt(n * 100 / numRowsToDelete), True) 'percent of work done

                        RaiseEvent ProgressChanged(Me, pe)
                        If pe.Cancel Then Exit For
                    Next
                    RaiseEvent ProgressComplete(Me)

                    dgv.ResumeLayout(True)
                    RenumberRows()
                    dgv.AutoSizeColumnsMode = AutoSizeCols
                    m_IsModified = True

                    .ResumeLayout()

                    RaiseEvent HasBeenModified(Me, New System.EventArgs)

                ElseIf Action = "Print" OrElse Action = "PDF" Then
                    ' The report's settings follow ReportScaling (see enumReportScaling). The
                    ' footer carries the current date, and the page number sits in the footer at
                    ' the near side.
                    Dim PrintGrid As New DGVPrinter(dgv, printdoc)
                    PrintGrid.ProportionalColumns = ReportScaling <> enumReportScaling.None
                    PrintGrid.AllowWordWrap = ReportScaling = enumReportScaling.Multiline
                    PrintGrid.AutoReduceFont = ReportScaling = enumReportScaling.ScaledFonts
                    PrintGrid.CellFormatFlags = CType(0, StringFormatFlags)
                    PrintGrid.PageNumberFont = New Font(PrintGrid.PageNumberFont, FontStyle.Italic)
                    PrintGrid.PageNumberAlignment = StringAlignment.Near
                    PrintGrid.PageNumberInHeader = False
                    PrintGrid.FooterAlignment = StringAlignment.Far
                    PrintGrid.FooterFont = New Font(PrintGrid.PageNumberFont, FontStyle.Italic)
                    ' Print date in footer
                    PrintGrid.Footer = Now.ToString("MMMM d, yyyy")
                    System.Windows.Forms.Application.UseWaitCursor = True
                    If Action = "PDF" Then PrintGrid.PrintDataGridViewToPDF(True, "") Else PrintGrid.PrintDataGridView(True)
                ElseIf Action = "Excel" Then
                    ' The handler awaits the export, and Finally resets the cursor and the new row
                    ' only once the export completes.
                    Await SendToExcelAsync()
                ElseIf Action = "Stats" Then
                    ' Statistics need a single column. Every row of that column is scanned, not
                    ' only the selected rows, and only non-null values IsNumeric accepts are used;
                    ' the warning below reports the grid's row count.
                    If MinCol <> MaxCol Then
                        WarningMsg("You can only compute statistics for a single column.", "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    End If
                    Dim NumberArr As New List(Of Double)
                    For J As Integer = 0 To dgv.RowCount - 1
                        If Not IsDBNull(.Item(MinCol, J).Value) AndAlso IsNumeric(.Item(MinCol, J).Value) Then
                            NumberArr.Add(CDbl(.Item(MinCol, J).Value))
                        End If
                    Next
                    If NumberArr.Count = 0 Then
                        WarningMsg(String.Format("No numeric values were found in the current column from which to compute statistics. The total number of selected rows is {0:N0}.", dgv.RowCount), "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    End If
                    Dim mdSum, mdAvg, mdSdev As Double
                    Dim miCount As Integer
                    Dim mdMin, mdMax As Double
                    modProbability.CalcStats(NumberArr.ToArray, mdSum, mdAvg, mdSdev, miCount, mdMin, mdMax)
                    System.Windows.Forms.MessageBox.Show((String.Format("Count:\t{0:N0}\nSum:\t{1:N3}\nMean:\t{2:N3}\nStd Dev:\t{3:N3}\nMin:\t{4:N3}\nMax:\t{5:N3}", miCount, mdSum, mdAvg, mdSdev, mdMin, mdMax)).ToFmt, "Statistics", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' Reached only by actions that did not leave early.
                RaiseEvent AfterContextMenu(Me, cea)
            Catch ex As Exception
                ' Any exception in an action is shown through frmError instead of propagating.
                frmError.ErrorMsg("", ex, Nothing)
            Finally
                System.Windows.Forms.Application.UseWaitCursor = False
                ' AllowUserToAddRows returns to the value it had when the item was clicked, on
                ' every path including early exits.
                .AllowUserToAddRows = OldAllowUserRows
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Creates a workbook through clsExcel, exports the grid's contents with optional progress and
    ''' cancellation, then saves it. It returns True whenever no exception escapes.
    ''' </summary>
    Public Async Function SendToExcelAsync(Optional prog As IProgress(Of clsProgress) = Nothing, Optional ct As System.Threading.CancellationToken = Nothing) As Task(Of Boolean)
        Dim xls As New clsExcel()
        xls.Create()
        Await xls.ExportDataGridViewAsync(dgv, prog, ct)
        xls.Save()
        xls = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Numbers unbound rows 1, 2, 3… in their header cells; in virtual mode only the displayed rows
    ''' are numbered, by UpdateRowHeaders. Nothing happens unless AutoNumberRows is on, the grid has
    ''' rows and row headers are already visible.
    ''' </summary>
    Public Sub RenumberRows()
        ' Routine to auto-number rows
        If m_AutoNumberRows AndAlso dgv.RowCount <> 0 AndAlso dgv.RowHeadersVisible Then
            With dgv
                .SuspendLayout()
                .RowHeadersVisible = True
                .RowHeadersDefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Regular)
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True

                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .ShowRowErrors = True
                ' As much as 999,999 records
                Using g = .CreateGraphics
                    ' The header width fits six digits in the grid font plus 56 pixels of margin.
                    .RowHeadersWidth = CInt(g.MeasureString("999999", .Font).Width + 56)
                End Using

                If .VirtualMode Then
                    UpdateRowHeaders()
                Else
                    For index As Integer = 0 To .RowCount - 1
                        ' Row index 0 shows '1'.
                        .Rows(index).HeaderCell.Value = CStr(index + 1)
                    Next
                End If

                .ResumeLayout(True)
            End With
        End If
    End Sub

    ''' <summary>
    ''' The row is cloned and its values copied, the cell at col is swapped for a read-only link
    ''' cell, and the clone replaces the old row at the same index. Because it inserts rows
    ''' directly, this needs an unbound grid.
    ''' </summary>
    Public Sub SetCellFormatLink(col As Integer, row As Integer)
        ' Convert a cell to a link, and make it read-only
        With dgv
            ' Copy the other cells in the row, to keep the
            ' data lengths uniform when the row is replaced.
            ' First clone the row we're modifying, which
            ' will automatically replicate each of the cells.
            Dim New_Row As DataGridViewRow = CType(.Rows(row).Clone, System.Windows.Forms.DataGridViewRow)

            ' Copy the values from each of the cells in the existing row
            For I As Integer = 0 To New_Row.Cells.Count - 1
                New_Row.Cells(I).Value = .Rows(row).Cells(I).Value
            Next I

            ' Remove the existing cell
            New_Row.Cells.RemoveAt(col)

            ' Insert a new link cell
            Dim new_cell As New DataGridViewLinkCell
            new_cell.Value = .Rows(row).Cells(col).Value
            new_cell.UseColumnTextForLinkValue = True
            new_cell.TrackVisitedState = False
            new_cell.LinkColor = Color.Blue
            New_Row.Cells.Insert(col, new_cell)

            New_Row.Cells(col).ReadOnly = True

            ' Change the desired row
            .Rows.RemoveAt(row)
            .Rows.Insert(row, New_Row)
        End With
    End Sub

    ''' <summary>
    ''' Each non-empty entry is a ';'-separated item list for the cell at that index: ('a;b', '',
    ''' 'x;y;z') makes cells 0 and 2 combo boxes and keeps cell 1. Combo cells start empty, since
    ''' their old values are not copied. The current cell is restored after the row swap and the
    ''' grid switches to EditOnEnter; with no current cell, nothing happens.
    ''' </summary>
    Public Sub SetCellFormatList(row As Integer, ParamArray ComboItems() As String)
        ' Set a row's cells to a combo box
        With dgv
            If .CurrentCell Is Nothing Then Exit Sub
            Dim r As Integer = .CurrentCell.RowIndex
            Dim c As Integer = .CurrentCell.ColumnIndex
            ' Copy the other cells in the row, to keep the
            ' data lengths uniform when the row is replaced.
            ' First clone the row we're modifying, which
            ' will automatically replicate each of the cells.
            Dim New_Row As DataGridViewRow = CType(.Rows(row).Clone, System.Windows.Forms.DataGridViewRow)

            ' Copy the values from each of the cells in the existing row
            For I As Integer = 0 To New_Row.Cells.Count - 1
                If I > ComboItems.Length - 1 OrElse ComboItems(I) = "" Then
                    New_Row.Cells(I).Value = .Rows(row).Cells(I).Value
                Else
                    Dim ar() As String = ComboItems(I).Split(";")
                    New_Row.Cells.RemoveAt(I)
                    Dim new_cell As New DataGridViewComboBoxCell
                    With new_cell
                        .Items.AddRange(ar)
                        .AutoComplete = True
                        .FlatStyle = MyFlatStyle
                        .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                        .MaxDropDownItems = 12
                    End With
                    New_Row.Cells.Insert(I, new_cell)
                End If
            Next I
            ' Change the desired row
            .Rows.RemoveAt(row)
            .Rows.Insert(row, New_Row)
            .CurrentCell = .Item(c, r)
            .EditMode = DataGridViewEditMode.EditOnEnter
        End With
    End Sub

    ''' <summary>
    ''' Splits a ';'-separated list and passes it on.
    ''' </summary>
    Public Sub SetCellFormatList(col As Integer, row As Integer, ComboItems As String, Optional ExtraItem As String = "", Optional AllowEditing As Boolean = False)
        Dim ar() As String = ComboItems.Split(";")
        SetCellFormatList(col, row, ar, ExtraItem, AllowEditing)
    End Sub

    ''' <summary>
    ''' Converts the list to an array and passes it on.
    ''' </summary>
    Public Sub SetCellFormatList(col As Integer, row As Integer, ComboItems As List(Of String), Optional ExtraItem As String = "", Optional AllowEditing As Boolean = False)
        Dim ar() As String = ComboItems.ToArray
        SetCellFormatList(col, row, ar, ExtraItem, AllowEditing)
    End Sub

    ''' <summary>
    ''' Replaces the cell at (col,row) with a combo box cell holding the items, plus ExtraItem if it
    ''' is not already among them; AllowEditing picks DataGridViewComboBoxEditCell. The old value is
    ''' put back only when it equals one of arComboItems: an old 'b' with items a;b returns, while
    ''' an old 'q' leaves the cell empty. It needs a current cell, which it restores.
    ''' </summary>
    Private Sub SetCellFormatList(col As Integer, row As Integer, arComboItems() As String, Optional ExtraItem As String = "", Optional AllowEditing As Boolean = False)
        ' Set a specific cell to a combo box
        With dgv
            If .CurrentCell Is Nothing Then Exit Sub
            Dim r As Integer = .CurrentCell.RowIndex
            Dim c As Integer = .CurrentCell.ColumnIndex

            Dim Val As Object = .Item(col, row).Value

            ' Copy the other cells in the row, to keep the
            ' data lengths uniform when the row is replaced.
            ' First clone the row we're modifying, which
            ' will automatically replicate each of the cells.
            Dim New_Row As DataGridViewRow = CType(.Rows(row).Clone, System.Windows.Forms.DataGridViewRow)

            ' Copy the values from each of the cells in the existing row
            For I As Integer = 0 To New_Row.Cells.Count - 1
                If I <> col Then
                    New_Row.Cells(I).Value = .Rows(row).Cells(I).Value
                End If
            Next I

            ' Remove the existing cell
            New_Row.Cells.RemoveAt(col)

            ' Insert a new combo box cell. Does cell allow editing?
            Dim new_cell As DataGridViewComboBoxCell
            If AllowEditing Then
                new_cell = New DataGridViewComboBoxEditCell(Me.dgv)
            Else
                new_cell = New DataGridViewComboBoxCell
            End If
            With new_cell
                .Items.AddRange(arComboItems)
                If ExtraItem <> "" AndAlso Not .Items.Contains(ExtraItem) Then .Items.Add(ExtraItem)
                .AutoComplete = True
                .FlatStyle = MyFlatStyle
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                .MaxDropDownItems = 12
            End With

            New_Row.Cells.Insert(col, new_cell)

            ' Change the desired row
            .Rows.RemoveAt(row)
            .Rows.Insert(row, New_Row)

            ' Set the desired cell
            .CurrentCell = .Item(c, r)

            For Each s As String In arComboItems
                If s = Val Then
                    .Item(col, row).Value = Val
                    Exit For
                End If
            Next

            ' Combobox cells can only be edited when in edit mode
            .EditMode = DataGridViewEditMode.EditOnEnter
        End With
    End Sub

    ''' <summary>
    ''' Cell rule: ValidateCell uses it ahead of any column rule.
    ''' </summary>
    Public Sub SetCellValidation(Col As Integer, Row As Integer, ValidationType As Type, AllowNull As Boolean)
        Dim x As New clsValidation(ValidationType, AllowNull)
        dgv.Item(Col, Row).Tag = x
    End Sub

    Public Sub SetCellValidation(Col As Integer, Row As Integer, ValidationType As Type, AllowNull As Boolean, MinValue As Object, MaxValue As Object)
        Dim x As New clsValidation(ValidationType, AllowNull, MinValue, MaxValue)
        dgv.Item(Col, Row).Tag = x
    End Sub

    ''' <summary>
    ''' Replaces the column at col with a new column of the chosen kind, copying DataPropertyName,
    ''' header text, Name, AutoSizeMode and SortMode. Width, styles and Tag are not carried over, in
    ''' an unbound grid the old cells' values go with the removed column, and ValueType is reset
    ''' below. Flag matters only for ColorPicker, where it sets SortByName.
    ''' </summary>
    Public Sub SetColumnFormat(ColumnType As enumColumnTypes, col As Integer, Optional Flag As Boolean = False)
        Dim dgvc As DataGridViewColumn = dgv.Columns(col)
        Dim NewColumn As DataGridViewColumn = Nothing
        Select Case ColumnType
            Case enumColumnTypes.None : NewColumn = New DataGridViewTextBoxColumn
            Case enumColumnTypes.ComboBox : NewColumn = New DataGridViewComboBoxColumn
            Case enumColumnTypes.ComboBoxEdit : NewColumn = New DataGridViewComboBoxEditColumn
            Case enumColumnTypes.CheckBox : NewColumn = New DataGridViewCheckBoxColumn
            Case enumColumnTypes.Calendar : NewColumn = New DataGridViewCalendarColumn
            Case enumColumnTypes.Link : NewColumn = New DataGridViewLinkColumn
            Case enumColumnTypes.ColorPicker : NewColumn = New DataGridViewColorPickerColumn
            Case enumColumnTypes.Button
                NewColumn = New DataGridViewButtonColumn
                ' A button column shows the column's Text; below, the header text moves into Text
                ' and the header is blanked.
                CType(NewColumn, DataGridViewButtonColumn).UseColumnTextForButtonValue = True
            Case enumColumnTypes.DateTime 'DateTime type is text and not datetime at this time
                NewColumn = New DataGridViewTextBoxColumn
                ' DateTime columns stay text columns and only format their values.
                NewColumn.DefaultCellStyle.Format = MyDateTimeFormat
        End Select
        NewColumn.DataPropertyName = dgvc.DataPropertyName
        NewColumn.HeaderText = dgvc.HeaderText
        NewColumn.Name = dgvc.Name
        NewColumn.AutoSizeMode = dgvc.AutoSizeMode
        NewColumn.SortMode = dgvc.SortMode

        Select Case ColumnType
            ' ColorPicker shares the combo box settings; the cast relies on its column deriving
            ' from DataGridViewComboBoxColumn.
            Case enumColumnTypes.ComboBox, enumColumnTypes.ColorPicker
                With CType(NewColumn, DataGridViewComboBoxColumn)
                    .AutoComplete = True
                    .FlatStyle = MyFlatStyle
                    .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                    .MaxDropDownItems = 12
                    If ColumnType = enumColumnTypes.ColorPicker Then
                        CType(NewColumn, DataGridViewColorPickerColumn).SortByName = Flag
                    End If
                End With
            Case enumColumnTypes.Button
                With CType(NewColumn, DataGridViewButtonColumn)
                    .Text = .HeaderText
                    .HeaderText = ""
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                End With
            Case enumColumnTypes.Link
                With CType(NewColumn, DataGridViewLinkColumn)
                    .LinkColor = Color.Blue
                    .TrackVisitedState = False
                End With

        End Select
        ' (Mono sizes the columns before it gives the new-record row its cell: that row goes while the column is swapped)
        Dim AddRows As Boolean = dgv.AllowUserToAddRows : dgv.AllowUserToAddRows = False
        dgv.Columns.RemoveAt(col)
        dgv.Columns.Insert(col, NewColumn)
        dgv.AllowUserToAddRows = AddRows

        ' Choose is 1-based, hence ColumnType + 1: CheckBox (3) picks the fourth type, Boolean,
        ' and Calendar (4) picks the fifth, Date.
        Dim NewType As Type = CType(Choose(ColumnType + 1,
                                            GetType(String),
                                            GetType(String),
                                            GetType(String),
                                            GetType(Boolean),
                                            GetType(Date),
                                            GetType(String),
                                            GetType(String),
                                            GetType(String)),
                                            Type)
        dgv.Columns(col).ValueType = NewType
    End Sub

    ''' <summary>
    ''' After the column swap, combo and colour columns get the items at column level. An editable
    ''' combo column instead swaps each row's cell through SetCellFormatList, moving the current
    ''' cell to each row because that method needs one.
    ''' </summary>
    Public Sub SetColumnFormat(ColumnType As enumColumnTypes, col As Integer, ComboItems As List(Of String))
        SetColumnFormat(ColumnType, col, False)

        Select Case ColumnType
            Case enumColumnTypes.ComboBox, enumColumnTypes.ColorPicker
                With CType(dgv.Columns(col), DataGridViewComboBoxColumn)
                    If ComboItems IsNot Nothing Then .Items.AddRange(ComboItems.ToArray)
                End With
            Case enumColumnTypes.ComboBoxEdit
                For R As Integer = 0 To dgv.RowCount - 1
                    dgv.CurrentCell = dgv(col, R)
                    SetCellFormatList(col, R, ComboItems.ToArray, , True)
                Next
        End Select
    End Sub

    Public Sub SetColumnFormat(ColumnType As enumColumnTypes, col As Integer, ComboItems() As String)
        SetColumnFormat(ColumnType, col, New List(Of String)(ComboItems))
    End Sub

    ''' <summary>
    ''' Looks up the column by name. For a ComboBox, the items become every value of the enum type,
    ''' read from the first list item's property through CallByName; DataPropertyName is cleared
    ''' while the item source changes and set again afterwards. With an empty list no items are set,
    ''' and the late-bound calls need the data source to have Count and a default indexer.
    ''' </summary>
    Public Sub SetColumnFormat(ColumnType As enumColumnTypes, PropertyName As String)
        'Set Column by Name
        Dim col As Integer = dgv.Columns(PropertyName).Index
        SetColumnFormat(ColumnType, col, False)
        If ColumnType = enumColumnTypes.ComboBox Then
            With CType(dgv.Columns(col), DataGridViewComboBoxColumn)
                .DataSource = Nothing
                .DataPropertyName = ""
                If dgv.DataSource.count > 0 Then
                    .DataSource = [Enum].GetValues(CallByName(dgv.DataSource(0), PropertyName, CallType.Get).GetType)
                End If
                .DataPropertyName = PropertyName
            End With
        End If
    End Sub

    ''' <summary>
    ''' A column rule applies to every cell of the column that has no rule of its own.
    ''' </summary>
    Public Sub SetColumnValidation(Col As Integer, ValidationType As Type, AllowNull As Boolean)
        Dim x As New clsValidation(ValidationType, AllowNull)
        dgv.Columns(Col).Tag = x
    End Sub

    Public Sub SetColumnValidation(Col As Integer, ValidationType As Type, AllowNull As Boolean, MinValue As Object, MaxValue As Object)
        Dim x As New clsValidation(ValidationType, AllowNull, MinValue, MaxValue)
        dgv.Columns(Col).Tag = x
    End Sub

    Public Sub SetColumnValidation(Col As Integer, ValidationType As Type, AllowNull As Boolean, MinValue As Object, MaxValue As Object, MinRange As Object, MaxRange As Object)
        Dim x As New clsValidation(ValidationType, AllowNull, MinValue, MaxValue, MinRange, MaxRange)
        dgv.Columns(Col).Tag = x
    End Sub

    ''' <summary>
    ''' These two overloads store the rule on the single cell (Col, Row), as SetCellValidation does.
    ''' </summary>
    Public Sub SetColumnValidation(Col As Integer, Row As Integer, ValidationType As Type, AllowNull As Boolean, MinValue As Object, MaxValue As Object)
        Dim x As New clsValidation(ValidationType, AllowNull, MinValue, MaxValue)
        dgv.Item(Col, Row).Tag = x
    End Sub

    Public Sub SetColumnValidation(Col As Integer, Row As Integer, ValidationType As Type, AllowNull As Boolean, MinValue As Object, MaxValue As Object, MinRange As Object, MaxRange As Object)
        Dim x As New clsValidation(ValidationType, AllowNull, MinValue, MaxValue, MinRange, MaxRange)
        dgv.Item(Col, Row).Tag = x
    End Sub

    ''' <summary>
    ''' The width is the measured text width only, with no padding for cell margins.
    ''' </summary>
    Public Sub SetColumnWidth(Col As Integer, Text As String)
        With dgv.Columns(Col)
            Dim w As Single
            Using g = dgv.CreateGraphics
                w = g.MeasureString(Text, dgv.DefaultCellStyle.Font).Width
            End Using

            .Width = CInt(w)

        End With
    End Sub

    ''' <summary>
    ''' Rebuilds an unbound grid from '~'-separated names. A name containing 'Date' gets a Date
    ''' column, one ending in '?' a check box column, and any other a right-aligned Double column:
    ''' 'Site~Sample|Date~Found?' gives Double, Date and check box columns, the middle header shown
    ''' on two lines. Then RowCount empty rows are created and VirtualMode is set last.
    ''' </summary>
    Public Sub SetHeadings(DelimitedColumnHeadings As String, Optional AutoNumberRows As Boolean = True, Optional RowCount As Integer = 50, Optional VirtualMode As Boolean = False)
        m_AutoNumberRows = AutoNumberRows
        With dgv
            .VirtualMode = False    'turn off virtual mode to clear out data when rows are reduced
            ' SelectAll followed by ClearSelection leaves nothing selected before the columns are
            ' cleared.
            .SelectAll()
            .ClearSelection()
            .AllowUserToOrderColumns = False
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            .ShowCellErrors = True
            .StandardTab = False
            .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText

            ' Get column headings
            Dim cols As String() = DelimitedColumnHeadings.Split("~")

            ' Remove all rows and columns
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .Columns.Clear()
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

            ' Add columns
            Dim newcols(cols.Length - 1) As DataGridViewColumn
            For i As Integer = 0 To cols.Length - 1
                Dim dgvc As New DataGridViewTextBoxColumn
                ' A weight of 1 keeps the total fill weight of a wide table under the grid's limit
                ' of 65535.
                dgvc.FillWeight = 1!
                newcols(i) = dgvc
            Next
            .Columns.AddRange(newcols)

            ' Add rows
            .RowHeadersVisible = True
            .Rows.Clear()

            ' Format headers
            .ColumnHeadersVisible = True
            .ColumnHeadersDefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Bold)
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .EnableHeadersVisualStyles = False ' allows column headers cell to change color
            .RowTemplate.Resizable = DataGridViewTriState.False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Format rows and columns
            For i As Integer = 0 To .ColumnCount - 1
                Dim dgvc As DataGridViewColumn = .Columns(i)

                dgv.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable

                dgvc.Name = cols(i)
                ' Name keeps the '|'; only the header shows it as a line feed.
                dgvc.HeaderText = cols(i).Replace("|", vbLf)
                dgvc.Resizable = DataGridViewTriState.False

                If cols(i) Like "*Date*" Then
                    dgvc.ValueType = GetType(Date)
                    dgvc.DefaultCellStyle.Format = MyDateTimeFormat
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    dgvc.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                ElseIf cols(i).EndsWith("?") Then
                    dgvc.ValueType = GetType(Boolean)
                    ' AutoResizeColumn below goes by index, which refers to the check box column
                    ' that replaced this one.
                    SetColumnFormat(enumColumnTypes.CheckBox, i, False)
                    dgv.AutoResizeColumn(i, DataGridViewAutoSizeColumnMode.ColumnHeader)
                Else
                    dgvc.ValueType = GetType(Double)

                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize

            .SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
            ' Validation events are off while the rows are created and numbered, and are turned
            ' back on afterwards.
            .CausesValidation = False
            .RowCount = RowCount
            .VirtualMode = VirtualMode
            RenumberRows()
            .CausesValidation = True
        End With
    End Sub

    ''' <summary>
    ''' Binds DataSource and reformats the columns the grid generates. Each gets the width of eight
    ''' 'W' characters; Date columns get MyDateTimeFormat and autosize, Boolean columns become check
    ''' boxes, enum columns become combo boxes of the enum's values, and the rest align right.
    ''' </summary>
    Public Sub SetDataSource(DataSource As Object, Optional AutoNumberRows As Boolean = True)
        Dim I As Integer
        ' Set a DataSource and add proper formatting
        m_AutoNumberRows = AutoNumberRows
        With dgv
            .SuspendLayout()
            .DoubleBuffered(True)
            .SelectionMode = DataGridViewSelectionMode.CellSelect

            ' Remove existing columns and rows
            .Columns.Clear()
            ' Clearing the columns and the old source first makes the grid generate fresh columns
            ' from the new one.
            .DataSource = Nothing

            ' Set datasource and headings
            .DataSource = DataSource
            .AllowUserToOrderColumns = False
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            .ShowCellErrors = True
            .StandardTab = False
            .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText

            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

            For C As Integer = 0 To .ColumnCount - 1
                .Columns(C).FillWeight = 1!
            Next

            ' Format Headers
            .RowHeadersVisible = True
            .ColumnHeadersVisible = True
            .ColumnHeadersDefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Bold)
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .EnableHeadersVisualStyles = False
            .RowTemplate.Resizable = DataGridViewTriState.False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Using g = dgv.CreateGraphics
                I = CInt(g.MeasureString("".PadRight(8, "W"c), dgv.DefaultCellStyle.Font, 1000).Width)
            End Using
            For C As Integer = 0 To .ColumnCount - 1
                Dim dgvc As DataGridViewColumn = .Columns(C)
                dgv.Columns(C).SortMode = DataGridViewColumnSortMode.NotSortable
                dgvc.Resizable = DataGridViewTriState.False

                ' Default widths, or set to auto-resize and display date as appropriate
                dgvc.Width = I
                If dgvc.ValueType Is GetType(Date) Then
                    dgvc.DefaultCellStyle.Format = MyDateTimeFormat
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    dgvc.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                ElseIf dgvc.ValueType Is GetType(Boolean) Then
                    dgvc.ValueType = GetType(Boolean)
                    SetColumnFormat(enumColumnTypes.CheckBox, C, False)
                    dgv.AutoResizeColumn(C, DataGridViewAutoSizeColumnMode.ColumnHeader)
                ElseIf dgvc.ValueType.IsEnum Then
                    ' replace the enum column with a combobox
                    SetColumnFormat(enumColumnTypes.ComboBox, dgvc.DataPropertyName)

                    dgvc.Width = 100
                Else
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize

            .SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
            .CausesValidation = False
            RenumberRows()
            .CausesValidation = True
            .ResumeLayout(True)
        End With
    End Sub

    ''' <summary>
    ''' Each pass pops one group: all steps at the top that share the top step's UndoID. A Delete
    ''' over a 2 by 3 block pushes six steps with one ID, so one Undo restores all six. NumToUndo
    ''' counts groups, and an empty stack ends early without renumbering.
    ''' </summary>
    Public Sub Undo(Optional NumToUndo As Integer = 1)
        dgv.SuspendLayout()
        For I As Integer = 1 To NumToUndo
            If UndoList.Count = 0 Then
                dgv.ResumeLayout()
                Exit Sub
            End If
            Dim CurrUndoGroup As Integer = UndoList.Peek.UndoID
            Do While UndoList.Count > 0 AndAlso (UndoList.Peek.UndoID = CurrUndoGroup)
                Dim undoItem As structUndo = UndoList.Pop

                Select Case undoItem.Action
                    Case enumUndoAction.ChangeCell
                        dgv(undoItem.Column, undoItem.Row).Value = undoItem.Value
                        dgv(undoItem.Column, undoItem.Row).ErrorText = ""
                        ' The cursor follows each restored cell, ending on the oldest step of the
                        ' group.
                        dgv.CurrentCell = dgv(undoItem.Column, undoItem.Row)
                    Case enumUndoAction.DeleteColumn
                        dgv.Columns.Insert(undoItem.Column, New DataGridViewColumn)
                    Case enumUndoAction.InsertColumn
                        dgv.Columns.RemoveAt(undoItem.Column)
                    ' A removed row comes back as an empty grid row at its old index unless a
                    ' BeforeContextMenu handler cancels, and the ChangeCell steps beneath it
                    ' restore the values. The step is popped either way.
                    Case enumUndoAction.DeleteRow
                        Dim cea As New ContextMenuEventArgs
                        cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.InsertRows
                        cea.RowIndex = undoItem.Row
                        cea.RowCount = 1

                        RaiseEvent BeforeContextMenu(Me, cea)

                        If Not cea.Cancel Then
                            dgv.Rows.Insert(undoItem.Row, New DataGridViewRow)
                            RaiseEvent AfterContextMenu(Me, cea)
                        End If

                    ' An appended or inserted row is removed again, with the same chance for
                    ' handlers to veto.
                    Case enumUndoAction.InsertRow
                        Dim cea As New ContextMenuEventArgs
                        cea.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows
                        cea.RowIndex = undoItem.Row
                        cea.RowCount = 1

                        RaiseEvent BeforeContextMenu(Me, cea)

                        If Not cea.Cancel Then
                            dgv.Rows.RemoveAt(undoItem.Row)
                            RaiseEvent AfterContextMenu(Me, cea)
                        End If
                End Select
            Loop
        Next
        RenumberRows()
        dgv.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Numbers the displayed rows of a virtual grid, including one row past the last shown, and
    ''' stops at the row count; unbound grids are numbered by RenumberRows instead.
    ''' </summary>
    Private Sub UpdateRowHeaders()
        If Me.m_AutoNumberRows Then
            If dgv.VirtualMode Then
                ' Only update the row header in scrolling region to improve performance.
                For f As Integer = dgv.FirstDisplayedScrollingRowIndex To dgv.FirstDisplayedScrollingRowIndex + dgv.DisplayedRowCount(True)
                    If f < 0 OrElse f > dgv.RowCount - 1 Then Exit For
                    dgv.Rows(f).HeaderCell.Value = CStr(f + 1)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Colours a cell by its rule. The checks run in order and the first failure wins: missing
    ''' value, type, hard limits in red, then the recommended band in yellow. With a Double rule
    ''' limited to 0..100 and recommended 10..50, 'abc' and 150 go red, 60 goes yellow and 30 keeps
    ''' the default colour. Comparisons are late-bound, so typed text like '60' compares as a
    ''' number.
    ''' </summary>
    Private Sub ValidateCell(ColumnIndex As Integer, RowIndex As Integer, ByRef CellStyle As DataGridViewCellStyle, ByRef Value As Object)
        ' Set datagridview cell properties according to class ranges. Color the cell, but let
        ' the derived class trap events.
        If ColumnIndex >= 0 AndAlso RowIndex >= 0 Then
            With dgv.Item(ColumnIndex, RowIndex)
                ' Proceeds for writable cells where the cell or its column holds a rule; the
                ' cell's own rule is used when present.
                If Not .ReadOnly AndAlso Not (TypeOf (.Tag) IsNot clsValidation And TypeOf (dgv.Columns(ColumnIndex).Tag) IsNot clsValidation) Then
                    Dim v As clsValidation
                    v = CType(.Tag, clsValidation)
                    If v Is Nothing Then v = CType(dgv.Columns(ColumnIndex).Tag, clsValidation)
                    If v IsNot Nothing Then
                        ' Colour and tooltip are reset first, so a corrected value loses an
                        ' earlier mark.
                        CellStyle.BackColor = dgv.DefaultCellStyle.BackColor
                        .ToolTipText = ""
                        ' Only Nothing counts as empty for a required value; a DBNull value goes on
                        ' to the type checks. Where nulls are allowed, an empty cell (Nothing,
                        ' DBNull or empty text, as Delete or a cleared edit leaves it) passes.
                        If Not v.AllowNull AndAlso Value Is Nothing Then
                            CellStyle.BackColor = Color.Red
                            .ToolTipText = "You must enter a value."
                            Exit Sub
                        ElseIf v.AllowNull AndAlso TestNull(Value) Is Nothing Then
                            Exit Sub
                        ElseIf v.ValidationType Is GetType(Double) OrElse v.ValidationType Is GetType(Single) Then
                            If Not IsNumeric(Value) Then
                                CellStyle.BackColor = Color.Red
                                .ToolTipText = "You must enter a valid number."
                                Exit Sub
                            End If
                        ElseIf v.ValidationType Is GetType(Integer) Then
                            ' An integer must equal its own rounding: '7' passes, '7.5' fails.
                            If Not IsNumeric(Value) OrElse Val(Value) <> CInt(Val(Value)) Then
                                CellStyle.BackColor = Color.Red
                                .ToolTipText = "You must enter a valid integer."
                                Exit Sub
                            End If
                        ElseIf v.ValidationType Is GetType(Date) Then
                            If IsDBNull(Value) OrElse Not IsDate(Value) Then
                                CellStyle.BackColor = Color.Red
                                .ToolTipText = "You must enter a valid date."
                                Exit Sub
                            End If
                        End If
                        If (v.MinValue IsNot Nothing AndAlso Value < v.MinValue) OrElse
                            (v.MaxValue IsNot Nothing AndAlso Value > v.MaxValue) Then
                            CellStyle.BackColor = Color.Red
                            .ToolTipText = String.Format("This is outside the allowable range of values: {0} to {1}.",
                                                         TestNull(v.MinValue, "(N/A)"), TestNull(v.MaxValue, "(N/A)"))
                            Exit Sub
                        End If

                        ' Reached only when the hard limits pass; the band only warns.
                        If (v.MinRange IsNot Nothing AndAlso Value < v.MinRange) OrElse
                            (v.MaxRange IsNot Nothing AndAlso Value > v.MaxRange) Then
                            CellStyle.BackColor = Color.Yellow
                            .ToolTipText = String.Format("This is outside the recommended range of values: {0} to {1}.",
                                                         TestNull(v.MinRange, "(N/A)"), TestNull(v.MaxRange, "(N/A)"))
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Only column headers show a tooltip; entering any other cell, row headers included, hides it.
    ''' A header whose tooltip text is Nothing leaves the tooltip as it was.
    ''' </summary>
    Private Sub dgv_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellMouseEnter
        ' Show datagridview tooltips in a real tooltip control.
        If e.RowIndex = -1 AndAlso e.ColumnIndex <> -1 Then
            Dim tt As String = dgv.Columns(e.ColumnIndex).HeaderCell.ToolTipText
            If tt IsNot Nothing Then
                tooltip.SetToolTip(dgv, tt)
            End If
        Else
            tooltip.Hide(dgv)
        End If
    End Sub

    ''' <summary>
    ''' Disabling greys the grid, drops the current cell and makes the grid read-only. Enabling
    ''' restores the colours from Initialize and sets ReadOnly to False, whatever it was before
    ''' disabling.
    ''' </summary>
    Private Sub dgv_EnabledChanged(sender As Object, e As EventArgs) Handles dgv.EnabledChanged
        ' Turn on/off read only status when enabled state changes.
        ' Note that this only executes when the state is changed from default
        With CType(sender, DataGridView)
            If Not .Enabled Then
                With .DefaultCellStyle
                    .BackColor = SystemColors.Control
                    .ForeColor = SystemColors.GrayText
                End With
                With .ColumnHeadersDefaultCellStyle
                    .BackColor = SystemColors.Control
                    .ForeColor = SystemColors.GrayText
                End With

                .CurrentCell = Nothing
                .ReadOnly = True
            Else
                With .DefaultCellStyle
                    .BackColor = GridBackColor
                    .ForeColor = GridForeColor
                End With
                With .ColumnHeadersDefaultCellStyle
                    .BackColor = SystemColors.Control
                    .ForeColor = GridForeColor
                End With
                .ReadOnly = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Gates Append, Insert Row, Delete Rows and Clear Table in the menu.
    ''' </summary>
    Public Property AllowRowChange() As Boolean
        Get
            Return m_AllowRowChange
        End Get

        Set(value As Boolean)
            m_AllowRowChange = value
        End Set
    End Property

    ''' <summary>
    ''' When True, dgv_CellEndEdit spreads each edit over the selection rectangle.
    ''' </summary>
    Public Property AutoFillSelectedCells() As Boolean
        Get
            Return m_AutoFillSelectedCells
        End Get

        Set(value As Boolean)
            m_AutoFillSelectedCells = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not renumber rows; call RenumberRows for that. SetHeadings and
    ''' SetDataSource overwrite it with their own argument.
    ''' </summary>
    Public Property AutoNumberRows() As Boolean
        Get
            Return m_AutoNumberRows
        End Get

        Set(value As Boolean)
            m_AutoNumberRows = value
        End Set
    End Property

    Public ReadOnly Property DataGridView() As DataGridView
        Get
            Return dgv
        End Get
    End Property
    ''' <summary>
    ''' Edits and modifying actions set it; callers clear it, for example after saving.
    ''' </summary>
    Public Property IsModified() As Boolean
        Get
            Return m_IsModified
        End Get
        Set(value As Boolean)
            m_IsModified = value
        End Set
    End Property
    ''' <summary>
    ''' Default property: editor(3) = True makes column 3 read-only with grey text, while False sets
    ''' the column's text to blue rather than back to the grid colour.
    ''' </summary>
    Default Public Property ReadOnlyColumn(Col As Integer) As Boolean
        Get
            Return dgv.Columns(Col).ReadOnly
        End Get
        Set(value As Boolean)
            With dgv.Columns(Col)
                .ReadOnly = value
                .DefaultCellStyle.ForeColor = CType(IIf(value, SystemColors.GrayText, Color.Blue), Color) 'default links to blue and readonly gray
            End With
        End Set
    End Property

    ''' <summary>
    ''' Read-only rows get grey text; writable rows take the grid's default fore colour.
    ''' </summary>
    Public Property ReadOnlyRow(Row As Integer) As Boolean
        Get
            Return dgv.Rows(Row).ReadOnly
        End Get
        Set(value As Boolean)
            With dgv.Rows(Row)
                .ReadOnly = value
                .DefaultCellStyle.ForeColor = CType(IIf(value, SystemColors.GrayText, dgv.DefaultCellStyle.ForeColor), Color) 'readonly gray
            End With
        End Set
    End Property
    Public Property AutoReplaceDecimalSeparator() As enumAutoReplaceDecimalSeparator
        Get
            Return _AutoReplaceDecimalSeparator
        End Get
        Set(value As enumAutoReplaceDecimalSeparator)
            _AutoReplaceDecimalSeparator = value
        End Set
    End Property
End Class
