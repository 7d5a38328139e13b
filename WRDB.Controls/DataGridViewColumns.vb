''' <summary>
''' A combo column listing the named colours with a swatch; SortByName orders them by name instead of by hue, and
''' SortedColors gives them in the current order.
''' </summary>
Public Class DataGridViewColorPickerColumn
    Inherits DataGridViewComboBoxColumn

    Private _SortByName As Boolean = False

    Public Sub New()
        MyBase.New()
        ' Every cell made from this column paints a swatch.
        CellTemplate = New DataGridViewColorPickerCell
        ' The items are filled at once in hue order and refilled whenever SortByName changes.
        FillItems()
    End Sub

    Public Property SortByName As Boolean
        Get
            Return _SortByName
        End Get
        Set(value As Boolean)
            _SortByName = value
            FillItems()
        End Set
    End Property

    Public ReadOnly Property SortedColors As List(Of Color)
        Get
            ' The list is built anew from the known colours on every read.
            Return ColorPickerCombo.NamedColors(_SortByName)
        End Get
    End Property

    Private Sub FillItems()
        ' Clearing first keeps one entry per colour when the order is switched.
        Items.Clear()
        For Each c As Color In SortedColors
            Items.Add(c.Name)
        Next
    End Sub

    Public Overrides Function Clone() As Object
        Dim col As DataGridViewColorPickerColumn = CType(MyBase.Clone(), DataGridViewColorPickerColumn)
        ' Going through the property setter also refills the clone's items in the chosen order.
        col.SortByName = SortByName
        Return col
    End Function
End Class

''' <summary>
''' A colour cell: the swatch of the colour named by the value is drawn before its name.
''' </summary>
Public Class DataGridViewColorPickerCell
    Inherits DataGridViewComboBoxCell

    Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer, elementState As DataGridViewElementStates, value As Object, formattedValue As Object, errorText As String, cellStyle As DataGridViewCellStyle, advancedBorderStyle As DataGridViewAdvancedBorderStyle, paintParts As DataGridViewPaintParts)
        ' The base cell paints the borders, background and drop-down button with empty text, so
        ' the name is drawn only once, by DrawColorItem.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, "", errorText, cellStyle, advancedBorderStyle, paintParts)
        Dim name As String = If(IsDBNull(formattedValue) OrElse formattedValue Is Nothing, "", CStr(formattedValue))
        If name <> "" Then
            ' 18 pixels are left on the right for the drop-down button.
            Dim r As New Rectangle(cellBounds.Left, cellBounds.Top, cellBounds.Width - 18, cellBounds.Height)
            ColorPickerCombo.DrawColorItem(graphics, r, name, cellStyle.Font, cellStyle.ForeColor)
        End If
    End Sub
End Class

''' <summary>
''' A date column edited with a DateTimePicker.
''' </summary>
Public Class DataGridViewCalendarColumn
    Inherits DataGridViewColumn

    Public Sub New()
        ' Cells for new rows are copies of this calendar cell template.
        MyBase.New(New DataGridViewCalendarCell())
    End Sub
End Class

Public Class DataGridViewCalendarCell
    Inherits DataGridViewTextBoxCell

    Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        ' The grid creates its editing control from EditType, so the cast matches.
        Dim ctl As CalendarEditingControl = CType(DataGridView.EditingControl, CalendarEditingControl)
        ' A value that is not a date, such as DBNull in an empty cell, opens the picker at the
        ' current date and time.
        If IsDate(Value) Then ctl.Value = CDate(Value) Else ctl.Value = Now
    End Sub

    Public Overrides ReadOnly Property EditType As Type
        Get
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType As Type
        Get
            Return GetType(Date)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue As Object
        Get
            ' New rows start with the current date and time.
            Return Now
        End Get
    End Property
End Class

Friend Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl

    ''' <summary>
    ''' The grid reads and resets this flag through EditingControlValueChanged.
    ''' </summary>
    Private valueChanged As Boolean = False

    Public Sub New()
        ' The Short format shows only the date, with no time.
        Format = DateTimePickerFormat.Short
    End Sub

    Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' The grid receives the short date string and converts it to the cell's Date
            ' ValueType.
            Return Value.ToShortDateString()
        End Get
        Set(value As Object)
            ' Only strings that read as dates are taken; any other value leaves the picker
            ' unchanged.
            If TypeOf value Is String AndAlso IsDate(value) Then Me.Value = CDate(value)
        End Set
    End Property

    Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return EditingControlFormattedValue
    End Function

    Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Font = dataGridViewCellStyle.Font
        CalendarForeColor = dataGridViewCellStyle.ForeColor
        CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex

    Public Function EditingControlWantsInputKey(key As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        Select Case key And Keys.KeyCode
            ' Arrow, Home, End and page keys stay in the picker for moving between date fields.
            ' Other keys go to the grid whenever it wants them.
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                Return Not dataGridViewWantsInputKey
        End Select
    End Function

    ''' <summary>
    ''' Left empty because the picker needs no preparation or text selection.
    ''' </summary>
    Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView

    Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueChanged
        End Get
        Set(value As Boolean)
            valueChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
        valueChanged = True
        ' Marking the cell dirty lets the grid commit the picked date; the ?. operator skips this
        ' before a grid is set.
        EditingControlDataGridView?.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub
End Class

''' <summary>
''' A combo column whose cells also take typed text that is not in the list.
''' </summary>
Public Class DataGridViewComboBoxEditColumn
    Inherits DataGridViewComboBoxColumn

    Public Sub New()
        MyBase.New()
        ' Cells for new rows are copies of this edit-cell template.
        CellTemplate = New DataGridViewComboBoxEditCell()
    End Sub

    Protected Overrides Sub OnDataGridViewChanged()
        MyBase.OnDataGridViewChanged()
        ' Each time the column joins a grid, the shared validating handler is hooked onto that
        ' grid.
        DataGridViewComboBoxEditCell.Attach(DataGridView)
    End Sub
End Class

''' <summary>
''' A combo cell that takes typed text: the editor is a DropDown combo, and a new text is added to the cell's items so
''' that the grid accepts it.
''' </summary>
Public Class DataGridViewComboBoxEditCell
    Inherits DataGridViewComboBoxCell

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(dgv As DataGridView)
        MyBase.New()
        Attach(dgv)
    End Sub

    Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        Dim cbo As ComboBox = TryCast(DataGridView.EditingControl, ComboBox)
        If cbo IsNot Nothing Then
            ' The DropDown style lets the user type, with suggestions taken from the list items.
            cbo.DropDownStyle = ComboBoxStyle.DropDown
            cbo.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            cbo.AutoCompleteSource = AutoCompleteSource.ListItems
            ' The stored text is shown even when it is not one of the items.
            If initialFormattedValue IsNot Nothing Then cbo.Text = initialFormattedValue.ToString
        End If
    End Sub

    Friend Shared Sub Attach(dgv As DataGridView)
        If dgv Is Nothing Then Exit Sub
        ' Removing before adding keeps a single subscription per grid, however many columns or
        ' cells call Attach.
        RemoveHandler dgv.CellValidating, AddressOf Grid_CellValidating
        AddHandler dgv.CellValidating, AddressOf Grid_CellValidating
    End Sub

    Private Shared Sub Grid_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs)
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Header cells and indexes past the last row are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= dgv.RowCount Then Exit Sub
        Dim cell As DataGridViewComboBoxEditCell = TryCast(dgv(e.ColumnIndex, e.RowIndex), DataGridViewComboBoxEditCell)
        ' Cells with a DataSource are left alone, since their items come from that source.
        If cell Is Nothing OrElse cell.DataSource IsNot Nothing Then Exit Sub
        Dim txt As String = If(e.FormattedValue, "").ToString
        ' Adding the typed text during validation lets the combo cell accept a value that is not
        ' in its list. For example, typing "Other" into a list of "A" and "B" adds "Other".
        If txt <> "" AndAlso Not cell.Items.Contains(txt) Then
            If TypeOf cell.OwningColumn Is DataGridViewComboBoxEditColumn Then
                ' For the edit column, the item goes into the column's list so that every cell of
                ' the column offers it. A cell in any other column gets it only in its own list.
                CType(cell.OwningColumn, DataGridViewComboBoxColumn).Items.Add(txt)
            Else
                cell.Items.Add(txt)
            End If
        End If
    End Sub
End Class
