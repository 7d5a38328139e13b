' Builds one SQL criterion without its field name, such as "IN ('A', 'B')", and keeps it in
' QueryString, which frmQuery places after "Dta.<field>". Two modes feed it. While pnlSupport
' shows, the codes collected in lstSelected become =, IN or IS NULL. Otherwise the checked option
' and txt1/txt2 give a comparison, range or pattern. Option changes, text edits and list removals
' all call UpdateSelected, which also enables the OK buttons, and FormClosed rebuilds it once more
' when the dialog ends with OK.
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Data.modSettings

''' <summary>The query assistant's criterion (QueryString) built from its options, and its remaining events.</summary>
Partial Public Class frmQueryAssist

    ''' <summary>The criterion for FieldName, e.g. "IN ('A', 'B')", "BETWEEN 1 AND 5" or "IS NULL" ("" when nothing is chosen).</summary>
    Friend Property QueryString As String = ""

    Private Shared Function Quote(s As String) As String
        ' Trims the text and doubles its apostrophes: " O'Neil " becomes 'O''Neil'.
        Return "'" & s.Trim.Replace("'", "''") & "'"
    End Function

    Private Function SQLDate(s As String) As String
        ' CDate parses with the current culture and throws on text that is not a date. The callers
        ' check IsDate first, and the Try in UpdateSelected catches the rest.
        Return ActiveProject.DB.SQLDateTime(CDate(s))
    End Function

    ''' <summary>The items of a list typed in the first box (separated by ; or ,).</summary>
    Private Function ListItems() As String()
        ' "a; b,,c" gives {"a", "b", "c"}: empty and blank pieces are dropped.
        Return txt1.Text.Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) s.Trim).Where(Function(s) s <> "").ToArray
    End Function

    ''' <summary>Rebuilds QueryString from the selected values (support lists) or the option checked and the boxes; OK is enabled when there is one.</summary>
    Private Sub UpdateSelected()
        Dim q As String = ""
        Try
            If pnlSupport.Visible Then
                Dim Items = lstSelected.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToList
                ' Both null markers are removed from the list and only their presence is kept.
                Dim HasNull As Boolean = Items.RemoveAll(Function(s) s = "(Is NULL)" OrElse s = "~") > 0
                If Items.Count = 1 Then q = "= " & Quote(Items(0))
                If Items.Count > 1 Then q = "IN (" & String.Join(", ", Items.Select(AddressOf Quote)) & ")"
                ' Example: {"A", "(Is NULL)"} gives "= 'A' OR Dta.Station_ID IS NULL", which
                ' frmQuery brackets because it holds OR. A null marker alone gives "IS NULL".
                If HasNull Then q = If(q = "", "IS NULL", $"{q} OR Dta.{FieldName} IS NULL")
                lblSelected.Text = q
            Else
                Dim a As String = txt1.Text.Trim, b As String = txt2.Text.Trim
                ' The null options come before the empty-box check, so they need no value.
                If optNull.Checked OrElse optNullValue.Checked OrElse optNullStr.Checked Then
                    q = "IS NULL"
                ElseIf a = "" Then
                    ' An empty first box gives no criterion. A range option with an empty second
                    ' box also matches no branch and leaves q at "".
                    q = ""
                ElseIf optEqual.Checked Then : q = "= " & Val(a)
                ElseIf optLess.Checked Then : q = "< " & Val(a)
                ElseIf optGreater.Checked Then : q = "> " & Val(a)
                ElseIf optList.Checked Then : q = "IN (" & String.Join(", ", ListItems.Select(Function(s) CStr(Val(s)))) & ")"
                ElseIf optRange.Checked AndAlso b <> "" Then : q = $"BETWEEN {Val(a)} AND {Val(b)}"
                ElseIf optNotRange.Checked AndAlso b <> "" Then : q = $"NOT BETWEEN {Val(a)} AND {Val(b)}"
                ElseIf optEqualStr.Checked Then : q = "= " & Quote(a)
                ElseIf optListStr.Checked Then : q = "IN (" & String.Join(", ", ListItems.Select(AddressOf Quote)) & ")"
                ElseIf optWildcardStr.Checked Then : q = "LIKE " & Quote(a.Replace("*", "%").Replace("?", "_"))
                ElseIf optDateTime.Checked AndAlso IsDate(a) Then : q = "= " & SQLDate(a)
                ElseIf optDate.Checked AndAlso IsDate(a) Then
                    ' Covers the whole day: "5/3/2021" gives midnight up to 23:59:59 of that date.
                    q = $"BETWEEN {SQLDate(CDate(a).Date)} AND {SQLDate(CDate(a).Date.AddDays(1).AddSeconds(-1))}"
                ElseIf optDTRange.Checked AndAlso IsDate(a) AndAlso IsDate(b) Then
                    ' A To date without a time stretches to the end of that day, so "1/1/2021" to
                    ' "1/31/2021" ends at 1/31/2021 23:59:59. A To value with a time is used as
                    ' typed.
                    q = $"BETWEEN {SQLDate(a)} AND {SQLDate(If(CDate(b).TimeOfDay.Ticks = 0, CDate(b).AddDays(1).AddSeconds(-1), CDate(b)))}"
                ElseIf optMonthYear.Checked AndAlso Val(a) >= 1 AndAlso Val(a) <= 12 AndAlso Val(b) >= 1 Then
                    ' Month in the first box, year in the second: 2 and 2020 give 2/1/2020 up to
                    ' 2/29/2020 23:59:59. A year that Date cannot hold throws and is caught below.
                    Dim d As New Date(CInt(Val(b)), CInt(Val(a)), 1)
                    q = $"BETWEEN {SQLDate(d)} AND {SQLDate(d.AddMonths(1).AddSeconds(-1))}"
                ElseIf optYear.Checked AndAlso Val(a) >= 1 Then
                    ' 2021 gives 1/1/2021 up to 12/31/2021 23:59:59.
                    Dim d As New Date(CInt(Val(a)), 1, 1)
                    q = $"BETWEEN {SQLDate(d)} AND {SQLDate(d.AddYears(1).AddSeconds(-1))}"
                ElseIf (optMonth.Checked OrElse optTime.Checked) Then
                    q = ""      ' (month of any year, time of any day: no criterion on Date_Time in this form)
                End If
            End If
        Catch ex As Exception
            ' Any failure while building, such as a date out of range, leaves no criterion instead
            ' of showing an error.
            q = ""
        End Try
        QueryString = q
        ' In the support panel OK needs a criterion. In the value panel btnOK is always enabled
        ' and btnOK2 needs one.
        btnOK.Enabled = q <> "" OrElse Not pnlSupport.Visible
        btnOK2.Enabled = q <> ""
    End Sub

    ''' <summary>With "available only" checked, the support list shows only the codes the table holds.</summary>
    Private Sub FilterTables()
        Dim bs As DataTable = TryCast(dgSupport.DataSource, DataTable)
        If bs Is Nothing OrElse dgSupport.Columns.Count = 0 Then Return
        ' The key is the first visible column of the first two, so a hidden RecID in column 0
        ' moves it to column 1.
        Dim Key As String = dgSupport.Columns(If(dgSupport.Columns(0).Visible, 0, 1)).DataPropertyName
        If chkAvail.Checked AndAlso TableName <> "" Then
            ' GetRecordList is called with TableName and FieldName, and its results become the
            ' codes the filter lets through.
            Dim Avail As List(Of String) = ActiveProject.DB.GetRecordList(TableName, FieldName)
            ' When nothing is found, "1=0" hides every row. Otherwise the quoted codes form an IN
            ' filter on the key column.
            bs.DefaultView.RowFilter = If(Avail.Count = 0, "1=0", $"[{Key}] IN ({String.Join(",", Avail.Select(AddressOf Quote))})")
        Else
            ' Without "available only", the grid goes back to FilterString.
            bs.DefaultView.RowFilter = FilterString
        End If
    End Sub

    Private Sub frmQueryAssist_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        Text &= " - " & FieldName.Replace("_", " ")
        ' All three option tables start hidden, and Shown reveals the one that matches AssistType.
        tblDates.Visible = False : tblValues.Visible = False : tblStrings.Visible = False
        LastTxt = txt1
    End Sub

    Private Sub frmQueryAssist_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDB6", Me)
        ' The criterion is rebuilt after the final edits, so QueryString is current when the
        ' caller reads it after ShowDialog.
        If DialogResult = DialogResult.OK Then UpdateSelected()
    End Sub

    ''' <summary>An option shows one box or two (ranges and month/year) and the presets it offers, then rebuilds the criterion.</summary>
    Private Sub opt_CheckedChanged(sender As Object, e As EventArgs) Handles _
        optNull.CheckedChanged, optDate.CheckedChanged, optDTRange.CheckedChanged, optMonthYear.CheckedChanged, optYear.CheckedChanged,
        optTime.CheckedChanged, optMonth.CheckedChanged, optDateTime.CheckedChanged, optNullValue.CheckedChanged, optList.CheckedChanged,
        optEqual.CheckedChanged, optLess.CheckedChanged, optGreater.CheckedChanged, optRange.CheckedChanged, optNotRange.CheckedChanged,
        optNullStr.CheckedChanged, optListStr.CheckedChanged, optEqualStr.CheckedChanged, optWildcardStr.CheckedChanged

        Dim opt As RadioButton = DirectCast(sender, RadioButton)
        ' CheckedChanged fires for the button being cleared as well, so only the newly checked one
        ' goes on.
        If Not opt.Checked Then Return
        Dim TwoBoxes As Boolean = opt Is optRange OrElse opt Is optNotRange OrElse opt Is optDTRange OrElse opt Is optMonthYear
        Dim NoBox As Boolean = opt Is optNull OrElse opt Is optNullValue OrElse opt Is optNullStr
        txt1.Visible = Not NoBox : lbl1.Visible = Not NoBox
        txt2.Visible = TwoBoxes : lbl2.Visible = TwoBoxes
        ' A month/year option labels its boxes Month and Year, other two-box options From and To,
        ' and one box shows Value.
        lbl1.Text = If(TwoBoxes, If(opt Is optMonthYear, "Month:", "From:"), "Value:")
        lbl2.Text = If(opt Is optMonthYear, "Year:", "To:")
        With cboSelectOption
            ' Only five options offer presets. For the rest the list stays empty and the combo is
            ' hidden.
            .Items.Clear()
            If opt Is optDate Then
                .Items.AddRange({"(Choose)", "Today", "Yesterday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
            ElseIf opt Is optMonthYear Then
                .Items.AddRange({"(Choose)", "This month", "Last month", "January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
            ElseIf opt Is optMonth Then
                .Items.AddRange({"(Choose)", "January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
            ElseIf opt Is optYear Then
                .Items.AddRange({"(Choose)", "This year", "Last year", "Two years ago"})
            ElseIf opt Is optDTRange Then
                .Items.AddRange({"(Choose)", "Today", "This week", "Last 72 hours", "Last 168 hours", "This month", "This year"})
            End If
            .Visible = .Items.Count > 0
            ' Each preset list starts at "(Choose)".
            If .Visible Then .SelectedIndex = 0
        End With
        ' Display list needs a source table and a value box.
        btnDisplayList.Enabled = TableName <> "" AndAlso Not NoBox
        UpdateSelected()
    End Sub

    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt1.KeyPress, txt2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Enter accepts only when a criterion exists. It is marked handled either way so the
            ' key goes no further into the box.
            If btnOK2.Enabled Then btnOK2.PerformClick()
            e.Handled = True
        ElseIf AssistType = enumAssist.RealValue AndAlso Not (Char.IsDigit(e.KeyChar) OrElse ".-eE;,".Contains(e.KeyChar) OrElse e.KeyChar = ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txt_LostFocus(sender As Object, e As EventArgs) Handles txt1.LostFocus, txt2.LostFocus
        ' The box the user left last is kept in LastTxt.
        LastTxt = DirectCast(sender, TextBox)
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txt1.TextChanged, txt2.TextChanged
        UpdateSelected()
    End Sub

    Private Sub txt_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt1.Validating, txt2.Validating
        Dim s As String = DirectCast(sender, TextBox).Text.Trim
        ' Empty or hidden boxes are not checked.
        If s = "" OrElse Not DirectCast(sender, TextBox).Visible Then Return
        ' List options check each item separately.
        Dim Items As String() = If(optList.Checked OrElse optListStr.Checked, s.Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries), {s})
        Dim ok As Boolean = True
        ' Date options on a date field need dates. Year, month and month/year options on a date
        ' field fall to the next branch, which needs numbers.
        If AssistType = enumAssist.DateTimeValue AndAlso (optDate.Checked OrElse optDTRange.Checked OrElse optDateTime.Checked) Then
            ok = Items.All(Function(x) IsDate(x.Trim))
        ElseIf AssistType = enumAssist.DateTimeValue OrElse AssistType = enumAssist.RealValue Then
            ok = Items.All(Function(x) IsNumeric(x.Trim))
        End If
        If Not ok Then
            ' The message says "date" or "number" to match the check above, and Cancel keeps the
            ' focus in the box.
            WarningMsg($"'{s}' is not a valid {If(AssistType = enumAssist.DateTimeValue AndAlso Not (optYear.Checked OrElse optMonth.Checked OrElse optMonthYear.Checked), "date", "number")}.")
            e.Cancel = True
        End If
    End Sub

    Private Sub lstSelected_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstSelected.MouseDoubleClick
        Dim i As Integer = lstSelected.IndexFromPoint(e.Location)
        ' A double-click below the last item gives NoMatches and removes nothing.
        If i <> ListBox.NoMatches Then
            lstSelected.Items.RemoveAt(i)
            UpdateSelected()
        End If
    End Sub

    Private Sub lstSelected_SelectedValueChanged(sender As Object, e As EventArgs) Handles lstSelected.SelectedValueChanged
        ' Clear is enabled only while the list holds items.
        btnClearSelected.Enabled = lstSelected.Items.Count > 0
    End Sub

End Class
