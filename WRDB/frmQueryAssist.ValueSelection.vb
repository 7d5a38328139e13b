' Lets the user build the value part of a query condition on one table field by picking entries
' from the support grid into a selection list, choosing from the field's distinct database values,
' or filling the two text boxes from preset date choices. The constructor stores the table, field
' and assist type that the button handlers later read. Grid picks go into lstSelected and are
' followed by UpdateSelected. Values from the distinct-value dialog or the preset combo go into
' txt1, txt2 or the last text box in use.
Imports System.Data.Common
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modCommon

Partial Public Class frmQueryAssist
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only stores its arguments after building the controls; the table, field and assist type
    ''' drive the SQL expression and formatting in btnDisplayList_Click.
    ''' </summary>
    Friend Sub New(_TableName As String, _FieldName As String, _AssistType As enumAssist, prog As IProgress(Of clsProgress))
        InitializeComponent()
        TableName = _TableName
        FieldName = _FieldName
        AssistType = _AssistType
        Me.Prog = prog
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        SuspendLayout()
        ' When the grid's first column is hidden, the value is read from the second column
        ' instead. Contains skips values already in the list, so adding the same row twice leaves
        ' one entry.
        For Each row As DataGridViewRow In dgSupport.Rows
            Dim ColNo As Integer = 0
            If Not dgSupport.Columns(0).Visible Then ColNo = 1
            If row.Selected Then
                If Not lstSelected.Items.Contains(row.Cells(ColNo).FormattedValue) Then
                    lstSelected.Items.Add(row.Cells(ColNo).FormattedValue)
                End If
            End If
        Next
        UpdateSelected()
        ResumeLayout(True)
    End Sub

    Private Sub btnClearSelected_Click(sender As Object, e As EventArgs) Handles btnClearSelected.Click
        lstSelected.Items.Clear()
        UpdateSelected()
    End Sub

    Private Sub btnDisplayList_Click(sender As Object, e As EventArgs) Handles btnDisplayList.Click
        Try
            Dim frm As New frmList

            MainForm.WriteProgress("Retrieving unique values for " & FieldName & "...", False)
            Dim FieldNamePart As String = FieldName
            ' For date-time fields, the database column is wrapped in the dialect's date or year
            ' function so the distinct list collapses to whole days or years, for example YEAR(x)
            ' for Access and SQL Server but STRFTIME('%Y',x) for SQLite.
            If AssistType = enumAssist.DateTimeValue AndAlso (optDate.Checked Or optDTRange.Checked) Then
                Select Case ActiveProject.DB.DatabaseType
                    Case clsDB.enumDBType.Access
                        FieldNamePart = $"CDATE({FieldName})"
                    Case clsDB.enumDBType.Sqlite
                        FieldNamePart = $"DATE({FieldName})"
                    Case Else
                        FieldNamePart = $"CAST({FieldName} AS DATE)"
                End Select
            ElseIf AssistType = enumAssist.DateTimeValue AndAlso optYear.Checked Then
                Select Case ActiveProject.DB.DatabaseType
                    Case clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server
                        FieldNamePart = $"YEAR({FieldName})"
                    Case clsDB.enumDBType.Sqlite
                        FieldNamePart = $"STRFTIME('%Y',{FieldName})"
                    Case Else
                        FieldNamePart = $"EXTRACT(YEAR from {FieldName})"
                End Select
            End If
            For Each Str As String In ActiveProject.DB.GetRecordList(TableName, FieldNamePart, "")
                ' Only the DATE_TIME and CREATE_UPDATE fields are reformatted, and only when the
                ' text parses as a date. Year mode keeps the value as returned; the other modes
                ' apply the user's date or date-time format.
                If (FieldName.ToUpper = "DATE_TIME" Or FieldName.ToUpper = "CREATE_UPDATE") AndAlso IsDate(Str) Then
                    If optDate.Checked OrElse optDTRange.Checked Then
                        Str = CDate(Str).ToString(MyDateFormat)
                    ElseIf optYear.Checked Then
                        Str = Str
                    Else
                        Str = CDate(Str).ToString(MyDateTimeFormat)
                    End If
                End If
                frm.ListBox1.Items.Add(Str)
            Next
            ' An empty result shows a warning and disposes the dialog before returning; the
            ' Finally block still clears the progress message.
            If frm.ListBox1.Items.Count = 0 Then
                WarningMsg("No values were found in the table for this field, so you cannot select from a list.", "", Nothing, False, "WRDB Warning")
                frm.Dispose()
                Exit Sub
            End If
            MainForm.WriteProgress()
            If optList.Checked Then
                frm.ListBox1.SelectionMode = SelectionMode.MultiExtended
            Else
                frm.ListBox1.SelectionMode = SelectionMode.One
            End If

            If frm.ShowDialog(Me) = DialogResult.OK Then
                ' With no text box focused yet, txt1 receives the choice. In list mode each
                ' selected item is appended with "; " between entries; otherwise the single
                ' selection replaces the text.
                If LastTxt Is Nothing Then LastTxt = txt1
                If optList.Checked Then
                    For Each item As String In frm.ListBox1.SelectedItems
                        LastTxt.Text &= IIf(LastTxt.Text = "", "", "; ") & item
                    Next
                Else
                    LastTxt.Text = frm.ListBox1.SelectedItem
                End If
            End If

            frm.Dispose()
            frm = Nothing
            If LastTxt IsNot Nothing Then LastTxt.Focus()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        Finally
            MainForm.WriteProgress()
        End Try
    End Sub

    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        Try
            Dim frm As New frmFilter()
            frm.DataGrid = Me.dgSupport
            ' The current filter is passed in and read back after the dialog closes, whatever
            ' button closed it.
            frm.txtFilterString.Text = FilterString
            frm.ShowDialog(Me)
            FilterString = frm.txtFilterString.Text
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        Try
            With New frmFind
                .dgv = dgSupport
                .ShowEx(Me)
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        For Each row As DataGridViewRow In dgSupport.Rows
            row.Selected = True
        Next
        UpdateSelected()
    End Sub

    Private Sub cboSelectOption_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboSelectOption.SelectionChangeCommitted
        ' Item 0 clears both boxes; every other index is used by Choose, which counts from 1, to
        ' pick an offset for the active option.
        If cboSelectOption.SelectedIndex = 0 Then
            txt1.Text = ""
            txt2.Text = ""
        ElseIf optDate.Checked Then
            Dim OffSetDays As Object
            'Find the difference in days from today to the requested day
            OffSetDays = Choose(cboSelectOption.SelectedIndex, 0, -1, 0 - Today.DayOfWeek, 1 - Today.DayOfWeek, 2 - Today.DayOfWeek, 3 - Today.DayOfWeek, 4 - Today.DayOfWeek, 5 - Today.DayOfWeek, 6 - Today.DayOfWeek)
            ' A positive offset would be a future day, so a week is subtracted. Example: on a
            ' Wednesday (DayOfWeek 3), index 7 gives 4 - 3 = 1, then -6, meaning last Thursday;
            ' index 3 gives -3, last Sunday.
            If OffSetDays > 0 Then OffSetDays = OffSetDays - 7
            txt1.Text = (Now.Date.AddDays(OffSetDays))
        ElseIf optMonthYear.Checked Then
            Dim OffSetMonth As Object
            'Find the difference in months from today to the requested month
            OffSetMonth = Choose(cboSelectOption.SelectedIndex, 0, -1, 1 - Today.Month, 2 - Today.Month, 3 - Today.Month, 4 - Today.Month, 5 - Today.Month, 6 - Today.Month, 7 - Today.Month, 8 - Today.Month, 9 - Today.Month, 10 - Today.Month, 11 - Today.Month, 12 - Today.Month)
            ' A later month this year is moved back a year. Example: in April, index 8 gives 6 - 4
            ' = 2, then -10, so txt1 gets 6 and txt2 last year.
            If OffSetMonth > 0 Then OffSetMonth = OffSetMonth - 12
            txt1.Text = (Now.Date.AddMonths(CInt(OffSetMonth)).Month).ToString
            txt2.Text = (Now.Date.AddMonths(CInt(OffSetMonth)).Year).ToString
        ElseIf optMonth.Checked Then
            ' The combo index itself is written as the month number.
            txt1.Text = CStr(cboSelectOption.SelectedIndex)
        ElseIf optYear.Checked Then
            Dim offset As Object
            ' Index 1 is this year, 2 last year, 3 two years ago.
            offset = Choose(cboSelectOption.SelectedIndex, 0, -1, -2)
            txt1.Text = (Now.Date.AddYears(offset)).Year.ToString
        ElseIf optDTRange.Checked Then
            ' Start choices by index: today, the Sunday of this week, 72 hours ago, 168 hours ago,
            ' the first of this month, the first of this year. The end is always today, and both
            ' are written as MM/dd/yyyy.
            txt1.Text = CDate(Choose(cboSelectOption.SelectedIndex, Now.Date, Now.Date.AddDays(-Now.Date.DayOfWeek), Now.AddHours(-72), Now.AddHours(-168), New Date(Now.Year, Now.Month, 1, 0, 0, 0), New Date(Now.Year, 1, 1, 0, 0, 0))).ToString("MM/dd/yyyy")
            txt2.Text = Now.Date.ToString("MM/dd/yyyy")
        End If
    End Sub

    Private Sub chkAvail_CheckedChanged(sender As Object, e As EventArgs) Handles chkAvail.CheckedChanged
        FilterTables()
    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Try
            ' SourceControl is the control the menu was opened on; the cast assumes it is a
            ' TextBox.
            Dim currentTextBox As TextBox = CType(sender, ContextMenuStrip).SourceControl
            With currentTextBox
                If e.ClickedItem Is mnuCut Then
                    My.Computer.Clipboard.SetText(.SelectedText)
                    ' Cut copies the selection to the clipboard first, then removes it from the
                    ' text; Delete removes it without copying.
                    .Text = .Text.Remove(.SelectionStart, .SelectionLength)
                ElseIf e.ClickedItem Is mnuCopy Then
                    My.Computer.Clipboard.SetText(.SelectedText)
                ElseIf e.ClickedItem Is mnuPaste Then
                    ' Paste goes through FixPasteString instead of inserting clipboard text
                    ' directly.
                    FixPasteString(currentTextBox)
                ElseIf e.ClickedItem Is mnuDelete Then
                    .Text = .Text.Remove(.SelectionStart, .SelectionLength)
                ElseIf e.ClickedItem Is mnuSelectAll Then
                    .SelectAll()
                End If
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub dgSupport_DoubleClick(sender As Object, e As EventArgs) Handles dgSupport.DoubleClick

        Dim ColNo As Integer = 0
        ' The same hidden-first-column rule as the Add button picks which cell is taken from the
        ' current row.
        If Not dgSupport.Columns(0).Visible Then ColNo = 1
        If dgSupport.CurrentRow IsNot Nothing Then
            Dim val As Object = dgSupport.Item(ColNo, dgSupport.CurrentRow.Index).FormattedValue
            If Not lstSelected.Items.Contains(val) Then lstSelected.Items.Add(val)
            UpdateSelected()
        End If
    End Sub

    Private Sub dgSupport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgSupport.KeyPress
        ' Enter in the grid adds the selected rows through the Add button's handler instead of
        ' moving to the next row.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.KeyChar = ""
            btnAdd.PerformClick()
        End If
    End Sub

End Class
