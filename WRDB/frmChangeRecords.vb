' Lets the user change or delete records in one table, either the records picked by the last query
' or those matched by criteria typed into a grid. Load builds a DataTable with one row per
' template column (except RecID) and binds it to dgv, adding an Assist button column at the end.
' CellValidated rewrites each typed criterion and new value into an SQL fragment, and BuildSQL
' joins those fragments into a COUNT query, an UPDATE or DELETE statement and, when copying, a
' SELECT used for export. btnOK_Click calls RunSQL, which counts the matches, asks for
' confirmation, runs the statement and writes tracking and journal entries. State shared across
' handlers is dt, ChangeDelete, TableName and the Cancellation object, and FormClosing checks
' Cancellation before the form may close.
Imports WRDB.Data
Imports WRDB.Controls

Public Class frmChangeRecords

    ''' <summary>
    ''' Chosen once in the constructor; it decides whether a New_Value column exists, whether
    ''' BuildSQL emits UPDATE or DELETE, and which messages and controls appear.
    ''' </summary>
    Public Enum enumChangeDelete
        Change
        Delete
    End Enum

    ''' <summary>
    ''' Shared by the CancellationTokenSourceEx instances in RunSQL and btnOK_Click, and queried by
    ''' FormClosing, so one object links running work to closing the form.
    ''' </summary>
    Private ReadOnly Cancellation As clsCancellation = New clsCancellation()
    Private ReadOnly ChangeDelete As enumChangeDelete
    ''' <summary>
    ''' Built in Load with columns Field_Name, Where and (Change only) New_Value. Row i stands for
    ''' template column i + 1, because RecID is skipped. The Assist and validation handlers rely on
    ''' this by reading template column RowIndex + 1, which matches only when RecID is the
    ''' template's first column.
    ''' </summary>
    Private dt As DataTable
    Private ReadOnly TableName As String
    ''' <summary>
    ''' Passed on to the Assist forms and to RunSQL so long-running work can report progress.
    ''' </summary>
    Private Prog As IProgress(Of clsProgress) = Nothing

    Friend Sub New(_TableName As String, _ChangeDelete As enumChangeDelete, _Prog As IProgress(Of clsProgress))
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TableName = _TableName
        ChangeDelete = _ChangeDelete
        Me.Prog = _Prog
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnHint_Click(sender As Object, e As EventArgs) Handles btnHint.Click

        ' The Assist sentence is prefixed only when the user enters criteria manually. VB strings
        ' have no backslash escapes, so the \n and \b markers reach ToFmt as literal text.
        MessageBox.Show(IIf(optNewSelection.Checked, "The Assist buttons help you to build correctly formatted text only for the Selection Criteria column. ", "") & _
                        ("Here are some hints for entering correctly formatted values in the New Value column:" & _
        "\n\n    \b To overwrite the field's values, just enter the new value (quotes will automatically be added for strings and dates if needed)" & _
        "\n    \b To modify an existing number, use the field name in a formula (e.g., ""Result * 1.95"")" & _
        "\n    \b To concatenate to an existing string, use the ""||"" symbol (e.g., ""Station_ID || '_New'"")" & _
        "\n    \b To modify an existing date, the procedure depends on the type of data provider:" & _
        "\n       - Oracle: use the field name and add or subtract the number of days (e.g., ""Date_Time - 1/24"" to subtract one hour)" & _
        "\n       - MS SQL Server and Access: use the DATEADD function (e.g., ""DATEADD(HOUR,-1,Date_Time)"" to subtract one hour)" & _
        "\n       - SQLite: use the DATETIME function (e.g., ""DATETIME(Date_Time,'-1 HOUR')"" to subtract one hour)" & _
        "\n    \b To clear a field enter NULL" & _
        "\n\nTo help you WRDB will automatically form the correct SQL syntax if you wish to modify existing values; just type an arithmetic symbol as the first New Value column character:" & _
        "\n\n   \b Numbers: +,-,*, and / are recognized as an arithmetic operator that will be applied to the following number (e.g., * 1.95)" & _
        "\n   \b Strings: + is recognized as concatenation operator that will be applied to the following string (quotes will be added) (e.g., + _NEW)" & _
        "\n   \b Dates: + and - are recognized as addition/subtraction of specified number of hours, days, months, or years (e.g., - 1 hour); must be separated by spaces!" & _
        "\n   \b Logical: enter True or False (but some providers--like SQL Server--require 1 or 0.").ToFmt, "Change Selected Records Hints", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click

        frmJournal.GetJournalDescription()
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click

        ' Clears columns 1 through ColumnCount - 2, which skips the read-only Field_Name column
        ' and the trailing Assist button column. For Delete the grid has three columns, so only
        ' Where is cleared. For Change it has four, so Where and New_Value are cleared.
        For i As Integer = 0 To dgv.RowCount - 1
            For j As Integer = 1 To dgv.ColumnCount - 2
                dgv(j, i).Value = Nothing
            Next
        Next
    End Sub

    Private Sub btnShowSQL_Click(sender As Object, e As EventArgs) Handles btnShowSQL.Click

        Dim SQLSelect As String = ""
        Dim SQLUpdate As String = ""
        Dim SQLExport As String = ""
        ' When no new value is entered, BuildSQL warns and leaves SQLUpdate empty, so no dialog
        ' follows.
        BuildSQL(SQLSelect, SQLUpdate, SQLExport)
        If SQLUpdate <> "" Then
            MessageBox.Show(FormatSQL(SQLUpdate, True).ToFmt, "Show SQL", MessageBoxButtons.OK)
        End If
    End Sub

    ''' <summary>
    ''' Produces three statements through ByRef outputs, built from either the stored last query or
    ''' the grid's Where column. It also builds a SET list from the New_Value column. When Change
    ''' has no new values, it warns and returns with SQLSelect and SQLUpdate cleared; callers detect
    ''' this by checking for an empty SQLSelect or SQLUpdate.
    ''' </summary>
    Private Sub BuildSQL(Optional ByRef SQLSelect As String = "", Optional ByRef SQLUpdate As String = "", Optional ByRef SQLExport As String = "")

        Dim WhereClause As String = ""
        Dim UpdateClause As String = ""

        ' Process current selections in Query form
        If optPriorSelection.Checked Then
            ' Removing the "Dta." alias prefix lets the lifted WHERE text run against the bare
            ' table named in the new statements.
            Dim Query As String = FormatSQL(ApplicationSettings.GetKey(enumKey.LastQuerySQL, "").Replace("Dta.", ""), True).ToFmt
            ' The clause is everything from the first " WHERE " to the end of the stored query
            ' text, including its leading space. For example, "SELECT * FROM T WHERE PCode='1'"
            ' yields " WHERE PCode='1'".
            If Query.ToUpper.Contains(" WHERE ") Then WhereClause = Query.Substring(Query.ToUpper.IndexOf(" WHERE "))
            If Not (Project.IsMinUserRole(clsProject.enumRoles.Supervisor)) Then
                ' Apostrophes in the user name are doubled so the name stays a single SQL string
                ' literal. For example, O'Neil becomes 'O''Neil'.
                WhereClause &= $" {IIf(WhereClause = "", "WHERE", "AND")} Owner ='{ApplicationSettings.UserName.Replace("'", "''")}'"
            End If
            If ChangeDelete = enumChangeDelete.Change Then
                For Ctr As Integer = 0 To dt.Rows.Count - 1
                    Dim DataType As Type = Project.GetTableTemplate(TableName).Columns(Ctr).DataType
                    Dim dr As DataRow = dt.Rows(Ctr)
                    Dim ColumnName As String = dr("Field_Name").ToString
                    Dim NewValue As String = dr("New_Value").ToString
                    ' Only use fields which actually have new values assigned
                    If NewValue <> "" Then
                        ' New_Value cells already hold SQL, because CellValidated rewrote them.
                        ' For example, rows Result "Result * 1.95" and Station_ID "'X'" produce "
                        ' Result = Result * 1.95, Station_ID = 'X'".
                        UpdateClause &= $"{IIf(UpdateClause = "", " ", ", ")}{ColumnName} = {NewValue}"
                    End If
                Next
            End If
        Else
            ' Enter new/updated selection criteria manually/via Assist forms
            For Ctr As Integer = 0 To dt.Rows.Count - 1
                Dim DataType As Type = Project.GetTableTemplate(TableName).Columns(Ctr).DataType
                Dim dr As DataRow = dt.Rows(Ctr)
                Dim ColumnName As String = dr("Field_Name").ToString
                Dim Formula As String
                If ChangeDelete = enumChangeDelete.Change Then
                    Dim NewValue As String = dr("New_Value").ToString
                    ' Only use fields which actually have new values assigned
                    If NewValue <> "" Then
                        ' Same SET-list building as in the prior-selection branch; blank New_Value
                        ' rows are skipped, so unchanged fields stay out of the UPDATE.
                        UpdateClause &= $"{IIf(UpdateClause = "", " ", ", ")}{ColumnName} = {NewValue}"
                    End If
                End If
                ' The Where text is ANDed in, with the column name prefixed unless the text
                ' already contains it (case-insensitive). For example, Station_ID "= 'ABC'" then
                ' Result "Result > 5" gives " WHERE Station_ID  = 'ABC' AND   Result > 5".
                Formula = dr("Where").ToString
                ' If you are NOT using another "Where" line as a dependency, then add the criteria and field name (if the "Where" does not contain it)
                If Formula <> "" Then WhereClause &= $"{IIf(WhereClause = "", " WHERE", " AND")} {IIf(Formula.ToUpper.Contains(ColumnName.ToUpper), "", ColumnName)}  {Formula}"
            Next
            ' Unless all owners' records are shown to a logged-in user or manager, limit the selection to the user's own records
            If ActiveBrowser IsNot Nothing AndAlso Not (ActiveBrowser.ShowAllOwnerRecords And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Supervisor))) Then
                ' Every row with empty criteria adds nothing, so this owner filter may be the only
                ' condition in the clause.
                WhereClause &= $"{IIf(WhereClause = "", " WHERE", " AND")} Owner='{ApplicationSettings.UserName.Replace("'", "''")}'"
            End If
        End If
        ' The COUNT uses the same WhereClause as the UPDATE or DELETE, so the number confirmed in
        ' RunSQL matches the rows the statement targets.
        SQLSelect = $"SELECT COUNT(*) FROM {Project.FullTableName(TableName)} {WhereClause}"
        If ChangeDelete = enumChangeDelete.Change Then
            ' An empty SET list would give invalid SQL. Both outputs are cleared so RunSQL (which
            ' checks SqlSelect) and btnShowSQL_Click (which checks SQLUpdate) both stop.
            If UpdateClause = "" Then
                WarningMsg("You must enter new values for at least one field.", "", Nothing, False, "WRDB Warning")
                SQLSelect = ""
                SQLUpdate = ""
                Exit Sub
            End If
            ' Add info on when the record was updated
            UpdateClause &= ", Create_Update=" & Project.DB.SQLDateTime(Now)
            ' SelectedIndex -1 (no selection) is treated like 0, the plain update. Any higher
            ' index also fills SQLExport, which RunSQL uses to export the matching rows before
            ' updating.
            If cboCopyOption.SelectedIndex <= 0 Then
                ' Updating the existing records 
                SQLUpdate = $"UPDATE {Project.FullTableName(TableName)} SET {UpdateClause}{WhereClause}"
            Else
                ' Copying the existing records then updating
                SQLUpdate = $"UPDATE {Project.FullTableName(TableName)} SET {UpdateClause}{WhereClause}"
                SQLExport = $"SELECT * FROM {Project.FullTableName(TableName)} {WhereClause}"
            End If
        Else
            ' DELETE statement
            SQLUpdate = $"DELETE FROM {Project.FullTableName(TableName)} {WhereClause}"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the instruction text for the chosen copy option. optPriorSelection_CheckedChanged
    ''' also writes lblInfo, so whichever handler runs last decides the text.
    ''' </summary>
    Private Sub cboCopyOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCopyOption.SelectedIndexChanged

        Dim ActionTaking As String = IIf(ChangeDelete = enumChangeDelete.Delete, "delete", "change")
        ' The same word fills both {0} slots, so "{0}d" reads "changed" or "deleted".
        Dim msg As String = String.Format(IIf(optPriorSelection.Checked, "You have already selected the records you want to {0}.", "Enter selection criteria for the records you want to {0}; if you enter no criteria, all records will be {0}d. You can click the 'Assist' buttons for help in creating the criteria (if you check 'Display only available values', it will take longer to open the Assist forms)."), ActionTaking)
        If ChangeDelete = enumChangeDelete.Delete Then
            lblInfo.Text = msg & " Click the 'Apply' button and then confirm the deletion."
        ElseIf cboCopyOption.SelectedIndex <= 0 Then
            lblInfo.Text = msg & " Then enter the new values to be assigned to fields in the selected records. Click the 'Apply' button and then confirm the change."
        Else
            lblInfo.Text = msg & " These records will first be duplicated, and then the new values you enter will be assigned to fields in those new records. Click the 'Apply' button and then confirm the change."
        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellContentClick

        ' Only the Assist button column, which Load adds last, opens the helper form.
        If e.ColumnIndex = dgv.ColumnCount - 1 Then
            Dim Assist As frmQueryAssist.enumAssist
            ' Field_Name is uppercased before matching because Load writes Change rows through
            ' Proper, which changes their case.
            Select Case dgv(0, e.RowIndex).Value.ToString.ToUpper
                Case "STATION_ID"
                    Assist = frmQueryAssist.enumAssist.StationID
                Case "PCODE"
                    Assist = frmQueryAssist.enumAssist.PCode
                Case "CCODE"
                    Assist = frmQueryAssist.enumAssist.CCode
                Case "RCODE"
                    Assist = frmQueryAssist.enumAssist.RCode
                Case "QCODE"
                    Assist = frmQueryAssist.enumAssist.QCode
                Case "AGENCY"
                    Assist = frmQueryAssist.enumAssist.Agency
                Case "SCODE", "LCODE"
                    Assist = frmQueryAssist.enumAssist.Validate
                Case Else
                    ' Fields without a dedicated helper pick a date, string or numeric helper from
                    ' the template column's type, at RowIndex + 1 to skip RecID.
                    If Project.GetTableTemplate(TableName).Columns(e.RowIndex + 1).DataType Is GetType(Date) Then
                        Assist = frmQueryAssist.enumAssist.DateTimeValue
                    ElseIf Project.GetTableTemplate(TableName).Columns(e.RowIndex + 1).DataType Is GetType(String) Then
                        Assist = frmQueryAssist.enumAssist.StringValue
                    Else
                        Assist = frmQueryAssist.enumAssist.RealValue
                    End If
            End Select
            Dim frm As New frmQueryAssist(Project.DB.FullTableName(TableName), dgv(0, e.RowIndex).Value.ToString, Assist, Prog)
            frm.chkAvail.Checked = chkAvail.Checked
            If frm.ShowDialog(Me) = DialogResult.OK Then
                Dim s As String = frm.QueryString
                ' This is the Where column's MaxLength set in Load (10000). The result is always
                ' written to column 1, never to New_Value.
                Dim Limit As Integer = CType(dgv.DataSource, DataTable).Columns(1).MaxLength
                If s.Length > Limit Then
                    WarningMsg($"You have selected too many items to change resulting in large query string ({s.Length}) which exceeds the maximum capacity ({Limit}). Please revise your selection criteria.", "", Nothing, False, "WRDB Warning")
                    ' A result that is too long is discarded rather than cut short, because a
                    ' truncated criterion would be malformed SQL.
                    dgv(1, e.RowIndex).Value = ""
                Else
                    dgv(1, e.RowIndex).Value = frm.QueryString
                End If
            End If
            ' The helper is disposed whatever the dialog returned.
            frm.Dispose()
            frm = Nothing
        End If
    End Sub

    Private Sub DataGridView1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellEnter

        ' Moves the selection from the read-only name column to the editable Where cell of the
        ' same row.
        If e.ColumnIndex = 0 Then
            dgv(1, e.RowIndex).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Turns shorthand into SQL after the user leaves a cell. In Where (column 1): "A;B" on a
    ''' string column becomes "In ('A','B')", "1;2.5" on a number becomes "In (1.000,2.500)", "AB*"
    ''' becomes "LIKE 'AB%'", "ABC" becomes "= 'ABC'", and "12" becomes "= 12.000". In New_Value
    ''' (column 2, Change only), a leading operator is expanded into a formula on the field itself.
    ''' </summary>
    Private Sub dgv_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellValidated

        ' Recognized key field names which the user is likely to enter in upper or mixed case
        Dim StringKeyFields As List(Of String) = New List(Of String)
        StringKeyFields.AddRange(New String() {
          "STATION_ID", "PCODE", "CCODE", "RCODE", "OWNER",
          "CONVERT_STATION_ID", "CONVERT_PCODE", "CONVERT_CCODE", "CONVERT_RCODE", "QCODE",
          "BRANCH_ID", "DS_BRANCH_ID", "STATIONGROUP", "PCODEGROUP", "CONVGROUP", "AGENCY",
          "STATION_TYPE", "WATERBODYTYPE", "BASIN_NAME", "ECOREGION", "PLANREGION", "STATE"
        })

        Dim cell As DataGridViewCell = dgv(e.ColumnIndex, e.RowIndex)
        ' Empty cells are left alone, so clearing a cell never writes an operator into it.
        If CBool(cell.EditedFormattedValue Is DBNull.Value OrElse cell.Value Is Nothing OrElse cell.Value.ToString = "") Then
            Exit Sub
        End If

        Dim StringValue As String = cell.EditedFormattedValue.ToString
        ' RowIndex + 1 skips RecID, matching how Load built the rows.
        Dim dc As DataColumn = Project.GetTableTemplate(TableName).Columns(e.RowIndex + 1)
        Dim ColumnName As String = dc.ColumnName
        If e.ColumnIndex = 1 Then
            ' If the user didn't specify a character for the logic, let's check and add it
            If (Not chkMixedCase.Checked) AndAlso StringKeyFields.Contains(ColumnName.ToUpper) Then StringValue = StringValue.ToUpper()
            ' Other column types, such as Boolean, keep the text exactly as typed.
            If dc.DataType Is GetType(String) Or dc.DataType Is GetType(Date) Or dc.DataType Is GetType(Double) Or dc.DataType Is GetType(Single) Or dc.DataType Is GetType(Integer) Then
                ' Any of the characters =, ', <, > or % means the user has already written the
                ' operator, so the text is kept as typed.
                For Each cmp As String In "='<>%"
                    If StringValue.Contains(cmp) Then Exit Sub
                Next
                ' Text containing NULL or starting with IN is kept as typed, because it is already
                ' a complete predicate.
                If StringValue.ToUpper.Contains("NULL") OrElse StringValue.ToUpper.StartsWith("IN ") Then
                    Exit Sub
                ElseIf StringValue.ToUpper.StartsWith("LIKE ") Then
                    ' Only the * wildcard is translated; the rest of a LIKE predicate is kept.
                    cell.Value = StringValue.Replace("*", "%")
                Else
                    Dim sValues As String = ""
                    If StringValue.Contains(";") Then
                        For Each s As String In StringValue.Split(";")
                            Dim Number As Double
                            ' For numeric columns, blank pieces such as the trailing one in "1;2;"
                            ' are skipped. A single piece that is not a number clears the whole
                            ' cell, so no half-built list remains.
                            If dc.DataType IsNot GetType(String) AndAlso dc.DataType IsNot GetType(Date) Then
                                If s.Trim = "" Then Continue For
                                If Not Double.TryParse(s, Number) Then
                                    cell.Value = Nothing
                                    Exit Sub
                                End If
                            End If
                            If sValues <> "" Then sValues &= ","
                            If dc.DataType Is GetType(String) Or dc.DataType Is GetType(Date) Then
                                ' String and date items are quoted as typed; dates are not passed
                                ' through SQLDateTime in a list.
                                sValues &= $"'{s}'"
                            Else
                                ' The invariant culture always writes a dot as the decimal
                                ' separator, so "2,5" typed under another culture still becomes
                                ' valid SQL.
                                sValues &= Number.ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)
                            End If
                        Next
                        cell.Value = $"In ({sValues})"
                    ElseIf StringValue.Contains("*") And dc.DataType Is GetType(String) Then
                        cell.Value = $"LIKE '{StringValue.Replace("*", "%")}'"
                    ElseIf dc.DataType Is GetType(String) Then
                        cell.Value = $"= '{StringValue}'"
                    ElseIf dc.DataType Is GetType(Date) Then
                        ' A single date is formatted as the provider's date literal through
                        ' SQLDateTime.
                        cell.Value = $"= {Project.DB.SQLDateTime(StringValue)}"
                    ElseIf IsNumeric(StringValue) Then
                        ' Numeric input that cannot be parsed falls to the Else branch below and
                        ' clears the cell.
                        cell.Value = $"= {Double.Parse(StringValue).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)}"
                    Else
                        cell.Value = Nothing
                    End If
                End If
            End If
        ElseIf e.ColumnIndex = 2 And ChangeDelete = enumChangeDelete.Change Then
            ' If user is using an invalid character for the logic, check to see if they made it with the column name
            If StringValue.Contains("'") Or StringValue.Contains("(") Or StringValue.ToUpper.Contains("NULL") Then
                Exit Sub
            End If
            ' If the user didn't specify a character for the logic, let's check and add it
            If StringKeyFields.Contains(ColumnName.ToUpper) Then StringValue = StringValue.ToUpper()
            If StringValue.Length >= 1 AndAlso "+-*/".Contains(StringValue.Substring(0, 1)) Then
                If dc.DataType Is GetType(String) And "+".Contains(StringValue.Substring(0, 1)) Then
                    ' String concatenation: on Station_ID, "+ _new" becomes "Station_ID <concat>
                    ' '_NEW'". The text is uppercased because Station_ID is a key field, and any
                    ' apostrophes are removed so the literal stays closed.
                    cell.Value = $"{ColumnName} {Project.DB.SQLConcat()} '{StringValue.Substring(1).Trim.Replace("'", "")}'"
                    Exit Sub
                ElseIf (dc.DataType Is GetType(Single) Or dc.DataType Is GetType(Double)) And "+-*/".Contains(StringValue.Substring(0, 1)) Then
                    ' Only Single and Double columns are handled here; Integer columns fall
                    ' through and keep the typed text. Val reads the leading number after the
                    ' operator, so "* 1.95" becomes "Result * 1.95".
                    cell.Value = $"{ColumnName} {StringValue.Substring(0, 1)} {Val(StringValue.Substring(1))}"
                    Exit Sub
                ElseIf dc.DataType Is GetType(Date) And "+-".Contains(StringValue.Substring(0, 1)) Then
                    ' "...for OLE DB queries, the exact syntax of the addition is different for each database server! Although this is valid SQL: Update Assessment SET Assessment_Date = Assessment_Date + 1 for Access, the SQL Server syntax is as follows: Update Assessment SET Assessment_Date = DateAdd(hour, 1, Assessment_Date)."
                    ' http://www.codeproject.com/Articles/38081/SQL-Server-Date-Functions-for-OLE-DB-Developers
                    Dim Sign As String = StringValue.Substring(0, 1)
                    ' Val skips spaces and stops at the first non-numeric character, so " 2 hours"
                    ' gives 2. A zero or missing number skips the rewrite and keeps the text as
                    ' typed.
                    Dim Interval As Single = Val(StringValue.Substring(1))
                    If Interval <> 0 Then
                        ' Removing every S turns plurals like "HOURS" into "HOUR", so one EndsWith
                        ' test covers both forms. An unknown unit leaves the whole text in
                        ' Modifier, which hits a Case Else exit below.
                        Dim Modifier As String = StringValue.ToUpper.Replace("S", "")
                        If Modifier.EndsWith("HOUR") Then Modifier = "HOUR"
                        If Modifier.EndsWith("DAY") Then Modifier = "DAY"
                        If Modifier.EndsWith("MONTH") Then Modifier = "MONTH"
                        If Modifier.EndsWith("YEAR") Then Modifier = "YEAR"
                        Select Case Project.DB.DatabaseType
                            Case clsDB.enumDBType.Access
                                Select Case Modifier
                                    Case "HOUR"
                                        Modifier = "h"
                                    Case "DAY"
                                        Modifier = "d"
                                    Case "MONTH"
                                        Modifier = "m"
                                    Case "YEAR"
                                        Modifier = "yyyy"
                                    Case Else
                                        Exit Sub
                                End Select
                                ' For example, "- 2 hours" on Date_Time becomes
                                ' DATEADD("h",-2,Date_Time).
                                cell.Value = $"DATEADD(""{Modifier}"",{Sign}{Interval},{ColumnName})"
                            Case clsDB.enumDBType.Oracle
                                Select Case Modifier
                                    Case "HOUR"
                                        Modifier = "hh"
                                    Case "DAY"
                                        Modifier = "dd"
                                    Case "MONTH"
                                        Modifier = "mm"
                                    Case "YEAR"
                                        Modifier = "yyyy"
                                    Case Else
                                        Exit Sub
                                End Select
                                cell.Value = $"DATEADD(""{Modifier}"",{Sign}{Interval},{ColumnName})"
                            Case clsDB.enumDBType.SQLite
                                ' This branch has no unit check. "- 1 hour" becomes
                                ' DATETIME(Date_Time,'-1 HOURS').
                                cell.Value = $"DATETIME({ColumnName},'{Sign}{Interval} {Modifier}S')"
                            ' Other providers use day arithmetic, where a month counts as 30 days
                            ' and a year as 365 days. For example, "- 2 hours" becomes
                            ' "Date_Time-2.000000/24.0000000" and "+ 1 month" becomes
                            ' "Date_Time+1.000000*30.0000000".
                            Case Else
                                Select Case Modifier
                                    Case "HOUR"
                                        Modifier = "/24.0000000"
                                    Case "DAY"
                                        Modifier = ""
                                    Case "MONTH"
                                        Modifier = "*30.0000000"
                                    Case "YEAR"
                                        Modifier = "*365.0000000"
                                    Case Else
                                        Exit Sub
                                End Select
                                ' 6/11/2021 Added to fix syntax error in Access where a existing date field has a value preceeded by . so if there is an integer we need to add .00
                                Dim sIntervalValue As String = Interval
                                If Not sIntervalValue.Contains(".") Then sIntervalValue &= ".000000"
                                cell.Value = $"{ColumnName}{Sign}{sIntervalValue}{Modifier}"
                        End Select
                    End If
                    ' Any value with a leading + or - on a date column ends here, whether or not
                    ' it was rewritten.
                    Exit Sub
                End If
            End If
            If dc.DataType Is GetType(String) Then
                ' If assigning a New_Value that includes the field name or any of the logic symbols, leave it as is
                If Not (StringValue.ToUpper.Contains(dgv(0, e.RowIndex).EditedFormattedValue.ToString.ToUpper) AndAlso StringValue.ContainsAny("+-*/|")) Then
                    cell.Value = $"'{StringValue}'"
                    Exit Sub
                End If
            End If
            If dc.DataType Is GetType(Date) Then
                ' A date without a leading operator is treated as an absolute value. Numbers
                ' without an operator reach neither branch and keep the typed text.
                cell.Value = Project.DB.SQLDateTime(StringValue)
            ElseIf dc.DataType Is GetType(String) Then
                ' Both + and || are replaced with the provider's own concatenation operator, so
                ' the help text's "||" form works on every database.
                cell.Value = StringValue.Replace("+", Project.DB.SQLConcat).Replace("||", Project.DB.SQLConcat)
            End If
        End If
    End Sub

    Private Sub dgv_EnabledChanged(sender As Object, e As EventArgs) Handles dgv.EnabledChanged

        Dim dg As DataGridView = CType(sender, DataGridView)
        ' WinForms does not grey out a disabled grid by default, so colours are swapped here to
        ' show the state. Clearing CurrentCell removes the selection highlight while the grid is
        ' disabled.
        If dg.Enabled Then
            dg.DefaultCellStyle.BackColor = SystemColors.Window
            dg.DefaultCellStyle.ForeColor = SystemColors.ControlText
            dg.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Window
            dg.ColumnHeadersDefaultCellStyle.ForeColor = SystemColors.ControlText
            dg.ReadOnly = False
            dg.EnableHeadersVisualStyles = True
        Else
            dg.DefaultCellStyle.BackColor = SystemColors.Control
            dg.DefaultCellStyle.ForeColor = SystemColors.GrayText
            dg.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control
            dg.ColumnHeadersDefaultCellStyle.ForeColor = SystemColors.GrayText
            dg.CurrentCell = Nothing
            dg.ReadOnly = True
            dg.EnableHeadersVisualStyles = False
        End If
    End Sub

    Private Sub dgv_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv.KeyDown

        Select Case e.KeyCode
            Case Keys.Delete, Keys.Back
                ' Delete and Backspace clear the current cell's value, the same as emptying it by
                ' hand.
                dgv.CurrentCell.Value = Nothing
        End Select
    End Sub

    ' This can be used to fix LIKE operands to SQLClause if necessary
    Private Function fixLikeWildcards(s As String) As String
        ' Translation only happens when "LIKE" appears anywhere, in any case. ".." and * become %,
        ' and @ and ? become _. For example, "like 'AB*'" becomes "like 'AB%'".
        If UCase(s) Like "*LIKE*" Then
            s = s.Replace("..", "%") 'Old Access rx value
            s = s.Replace("*", "%")
            s = s.Replace("@", "_") 'Old Access rx value
            s = s.Replace("?", "_")
        End If
        Return s
    End Function

    Private Sub frmChangeRecords_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Settings are stored under section "WRDB6", keyed by the form name and control name. The
        ' copy option is saved only for Change, since the box is hidden for Delete.
        If ChangeDelete = enumChangeDelete.Change Then SaveSetting("WRDB6", Name, cboCopyOption.Name, cboCopyOption.SelectedIndex)
        SaveSetting("WRDB6", Name, chkMixedCase.Name, chkMixedCase.Checked)
        SaveSetting("WRDB6", Name, chkAvail.Name, chkAvail.Checked)
        SaveSetting("WRDB6", Name, optPriorSelection.Name, optPriorSelection.Checked)
        SaveSetting("WRDB6", Name, optNewSelection.Name, optNewSelection.Checked)
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmChangeRecords_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is refused while the shared Cancellation object reports that it is not OK to
        ' cancel.
        e.Cancel = Not Cancellation.IsOKtoCancel
    End Sub

    Private Sub frmChangeRecords_Load(sender As Object, e As EventArgs) Handles Me.Load

        chkMixedCase.Checked = GetSetting("WRDB6", Name, chkMixedCase.Name, False)
        chkAvail.Checked = GetSetting("WRDB6", Name, chkAvail.Name, False)

        ' MaxLength values of 100, 10000 and 255 limit typed text. The Assist handler reads the
        ' 10000 on Where to reject long helper results.
        dt = New DataTable()
        dt.Columns.Add(NewColumn("Field_Name", "Field Name", GetType(String), 100))
        dt.Columns.Add(NewColumn("Where", "Selection Criteria", GetType(String), 10000))
        Dim ActionTaking As String = System.Enum.GetName(GetType(enumChangeDelete), ChangeDelete)
        Text = $"{ActionTaking} Selected Records in {TableName}"
        If ChangeDelete = enumChangeDelete.Change Then
            dt.Columns.Add(NewColumn("New_Value", "New Value", GetType(String), 255))
            btnHint.Visible = True
            cboCopyOption.Visible = True
            ' Val of the stored text, floored at 0, so a missing or negative setting selects the
            ' first option.
            cboCopyOption.SelectedIndex = Math.Max(0, Val(GetSetting("WRDB6", Name, cboCopyOption.Name, 0)))
        Else
            btnHint.Visible = False
            cboCopyOption.Visible = False
        End If
        For Each col As DataColumn In Project.GetTableTemplate(TableName).Columns
            If col.ColumnName <> "RecID" Then
                If ChangeDelete = enumChangeDelete.Change Then
                    ' Change rows supply three values and Delete rows two, matching the column
                    ' count added above.
                    dt.Rows.Add(Proper(col.ColumnName), "", "")
                Else
                    dt.Rows.Add(col.ColumnName, "")
                End If
            End If
        Next

        With dgv
            .DataSource = dt
            .RowHeadersVisible = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .EditMode = DataGridViewEditMode.EditOnEnter
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            For ColumnIndex As Integer = 0 To .ColumnCount - 1
                With .Columns(ColumnIndex)
                    ' Choose is 1-based and covers at most three bound columns: Field_Name sizes
                    ' to its contents and the other columns fill the remaining width. The button
                    ' column is added after this loop.
                    .AutoSizeMode = Choose(ColumnIndex + 1, DataGridViewAutoSizeColumnMode.DisplayedCells, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.Fill)
                    .ReadOnly = IIf(ColumnIndex = 0, True, False)
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .HeaderText = dt.Columns(ColumnIndex).Caption
                End With
            Next
            With .Columns(0)
                .ReadOnly = True
                .DefaultCellStyle.BackColor = SystemColors.ButtonFace
            End With
            ' Adding the button column last puts Assist at index 2 for Delete and index 3 for
            ' Change. CellContentClick, btnReset_Click and optPriorSelection_CheckedChanged all
            ' depend on these positions.
            Dim btn As New DataGridViewButtonColumn()
            btn.Text = "Assist"
            btn.HeaderText = ""
            btn.UseColumnTextForButtonValue = True
            btn.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(btn)
            ' This assumes the template has at least one column besides RecID, otherwise row 0
            ' does not exist.
            .CurrentCell = .Item(1, 0)
        End With

        Dim msg As String = MainForm.IsSelectionCurrent(TableName)
        ' An empty message from IsSelectionCurrent means the last selection applies to this table.
        ' Otherwise the message explains why it cannot be reused.
        Dim bSameTable As Boolean = (msg = "")
        Dim Query As String = FormatSQL(ApplicationSettings.GetKey(enumKey.LastQuerySQL, "").Replace("Dta.", ""), True)
        ' BuildSQL only lifts the text after " WHERE ", so a UNION or subquery could not be reused
        ' correctly, and prior selection is disabled.
        If Query.Contains(" UNION ") Or Query.ToUpper.Contains("(SELECT") Then
            bSameTable = False
            msg = "You must reselect data or enter criteria because prior query was too complex"
        End If
        If bSameTable Then
            ' The count is limited to the user's own records unless the user is a supervisor or
            ' logged in, matching the owner filter in BuildSQL.
            lblPriorSelection.Text = $"&{ActionTaking} {Project.GetRecordCount(clsProject.SelectedData, IIf(Project.IsMinUserRole(clsProject.enumRoles.Supervisor) OrElse Project.IsLoggedIn, "", ApplicationSettings.UserName)):N0} records that were previously selected"
            Dim StartLogic As DateTime = MyCDate(ApplicationSettings.GetKey(enumKey.LastEditTime, "1/1/1900"))
            ' For example, a last edit 10 minutes ago makes prior selection the default, while one
            ' 20 minutes ago (or the 1900 default) starts with new criteria.
            If Now.Subtract(StartLogic).TotalMinutes < 15 Then
                optPriorSelection.Checked = True
            Else
                optNewSelection.Checked = True
            End If
        Else
            optPriorSelection.Enabled = False
            lblPriorSelection.Enabled = False
            lblPriorSelection.Text = msg
            optNewSelection.Checked = True
        End If

        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub frmChangeRecords_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Static InfoShown As Boolean
        ' The Static flag is kept per form instance, so the note is shown at most once for this
        ' form.
        If Not InfoShown Then frmInfoMsg.ShowInfoMsg(ChangeDelete.ToString & " Records", $"Note that you can use this form to identify which records you want to {ChangeDelete.ToString.ToLower} or you can {ChangeDelete.ToString.ToLower} the records you previously identified using one of the data selection tools; just indicate your preference in the Data Selection portion of the form.")
        InfoShown = True
    End Sub

    Private Sub lblNewSelection_Click(sender As Object, e As EventArgs) Handles lblNewSelection.Click

        ' Clicking either label acts like clicking its option button.
        optNewSelection.PerformClick()
    End Sub

    Private Sub lblPriorSelection_Click(sender As Object, e As EventArgs) Handles lblPriorSelection.Click

        optPriorSelection.PerformClick()
    End Sub

    ''' <summary>
    ''' MaxLength is applied only to string columns; every caller here passes an explicit length.
    ''' </summary>
    Friend Function NewColumn(ColumnName As String, Caption As String, DataType As Type, Optional MaxLength As Integer = 0) As DataColumn
        Dim col As New DataColumn()
        With col
            .ColumnName = ColumnName
            .Caption = Caption
            .DataType = DataType
            If DataType Is GetType(String) Then
                .MaxLength = MaxLength
            End If
        End With
        Return col
    End Function

    ''' <summary>
    ''' Also handles Me.Load, so the grid and labels match the selected option from the start. Under
    ''' Change, columns 1 (Where) and 3 (Assist) are hidden for prior selection, leaving only
    ''' New_Value. Under Delete, the whole grid is disabled, since nothing but the selection
    ''' applies.
    ''' </summary>
    Private Sub optPriorSelection_CheckedChanged(sender As Object, e As EventArgs) Handles Me.Load, optPriorSelection.CheckedChanged

        chkAvail.Visible = Not optPriorSelection.Checked
        btnReset.Visible = Not optPriorSelection.Checked
        If ChangeDelete = enumChangeDelete.Change Then
            lblInfo.Enabled = True
            dgv.Enabled = True
            dgv.Columns(1).Visible = Not optPriorSelection.Checked
            dgv.Columns(3).Visible = Not optPriorSelection.Checked
            If optPriorSelection.Checked Then
                lblInfo.Text = "Enter the new values to be assigned to fields in the selected records. Click the Hint button for assistance."
            Else
                lblInfo.Text = "Enter selection criteria for the records you want to change, then the new values to be assigned to fields in those records; if you enter no criteria, all records will be changed. You can click the 'Assist' buttons for help in creating the criteria; if you display only available values, it will take longer to open the Assist forms."
            End If
        Else
            lblInfo.Text = "Enter selection criteria for the records you want to delete; if you enter no criteria, all records will be deleted. You can click the 'Assist' buttons for help in creating the criteria; if you display only available values, it will take longer to open the Assist forms."
            lblInfo.Enabled = Not optPriorSelection.Checked
            dgv.Enabled = Not optPriorSelection.Checked
        End If
    End Sub

    ''' <summary>
    ''' Builds the SQL, counts the matching rows and asks for confirmation, then runs the UPDATE or
    ''' DELETE (or export, update and re-import when copying). Afterwards it updates tracking and
    ''' the journal. It returns False at every exit where nothing was run or the user declined, and
    ''' btnOK_Click only refreshes other forms when it returns True.
    ''' </summary>
    Private Async Function RunSQL(progress As IProgress(Of clsProgress)) As Task(Of Boolean)

        Using ct As New CancellationTokenSourceEx(Cancellation)
            Dim SqlSelect As String = ""
            Dim SqlUpdate As String = ""
            Dim SQLExportWhereClause As String = ""
            ' The third output receives BuildSQL's full SELECT * statement, which ExportTableAsync
            ' uses to choose the rows.
            BuildSQL(SqlSelect, SqlUpdate, SQLExportWhereClause)
            ' An empty SqlSelect means BuildSQL already warned that no new values were given.
            If SqlSelect = "" Then Return False

            If SqlSelect.Contains(" UNION ") Then
                WarningMsg("You cannot use this feature for records selected from 'All Open Browsers'.", "", Nothing, False, "WRDB Warning")
                Return False
            End If

            Dim RecordCount As Object = Nothing
            Try
                ' 8/11/2020 Changed from direct query to execute scalar for count
                RecordCount = Await Project.DB.ExecuteScalarAsync(SqlSelect)
            Catch ex As Exception
                WarningMsg($"Unable to select records. The SQL statement and resulting error message were:\n\n{SqlSelect}\n\n{ex.Message}", "", Nothing, False, "WRDB Warning")
                Return False
            End Try

            ' Nothing is read as a cancel, zero as no match and a negative value as a provider
            ' error reported through LastException. Any positive count goes to a Yes/No
            ' confirmation, with No as the default button.
            If RecordCount Is Nothing Then
                ' canceled
                Return False
            ElseIf RecordCount = 0 Then
                MessageBox.Show("No records that are under your control match the criteria you specified.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            ElseIf RecordCount < 0 Then
                WarningMsg($"Unable to select records. The SQL statement and resulting error message were:\n\n{SqlSelect}\n\n{Project.DB.LastException.Message}", "", Nothing, False, "WRDB Warning")
                Return False
            ElseIf MessageBox.Show($"You are about to {IIf(ChangeDelete = enumChangeDelete.Delete OrElse cboCopyOption.SelectedIndex = 0, "", "append and ") & IIf(ChangeDelete = enumChangeDelete.Change, "change", "delete")} {CInt(RecordCount):N0} records. This operation cannot be undone (except by restoring a backup of the table that you created). Are you sure you want to continue?", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Return False
            End If

            If ChangeDelete = enumChangeDelete.Change Then
                progress.Report(New clsProgress($"Changing {RecordCount:N0} records; please stand by", True))
                If cboCopyOption.SelectedIndex <= 0 Then
                    ' Updating
                    ct.CancelAfter(Project.DB.CommandTimeout * 1000)
                    RecordCount = Await Project.DB.ExecuteNonQueryAsync(SqlUpdate, ct.Token)
                Else
                    ' Copying and updating
                    Using TempPath As New clsTempPath()
                        ' The matching rows are exported before the UPDATE, so the file keeps
                        ' their original values. After a successful update the file is imported
                        ' back, and the Using block removes the temporary folder afterwards.
                        Dim BackupFile As String = System.IO.Path.Combine(TempPath.Path, TableName & ".txt")
                        Dim bSuccess As Boolean = Await Project.ExportTableAsync(Project.FullTableName(TableName), BackupFile, SQLExportWhereClause, progress, ct.Token, False)
                        If Not bSuccess Then
                            ' A failed export caused by cancellation throws here; any other
                            ' failure clears progress and warns before returning False.
                            ct.Token.ThrowIfCancellationRequested()
                            progress.Report(Nothing)
                            WarningMsg("Unable to copy the selected records.", "", Nothing, False, "WRDB Warning")
                            Return False
                        End If
                        RecordCount = Await Project.DB.ExecuteNonQueryAsync(SqlUpdate, ct.Token)
                        ' SQLCommandException is the sentinel count for a failed statement; the
                        ' import is skipped in that case.
                        If RecordCount <> clsProject.enumNonQueryExceptions.SQLCommandException Then
                            Await Project.ImportTableAsync(Project.FullTableName(TableName), BackupFile, True, False, progress, ct.Token)
                        End If
                    End Using
                End If
            Else
                progress.Report(New clsProgress($"Deleting {RecordCount:N0} records; please stand by", True))
                ' Deleting
                RecordCount = Await Project.DB.ExecuteNonQueryAsync(SqlUpdate, ct.Token)
            End If
            ' Cancellation during the statement surfaces here as an OperationCanceledException,
            ' which goes to the awaiting caller.
            ct.Token.ThrowIfCancellationRequested()

            progress.Report(Nothing)
            ApplicationSettings.ResetEditTime()

            ' The sentinel count from a failed UPDATE or DELETE is reported with the statement and
            ' the provider's last exception.
            If RecordCount = clsProject.enumNonQueryExceptions.SQLCommandException Then
                WarningMsg($"Unable to change selected records. The SQL statement and resulting error message were:\n\n{SqlUpdate}\n\n{Project.DB.LastException.Message}", "", Nothing, False, "WRDB Warning")
            End If
            If RecordCount > 0 And Not ApplicationSettings.ExpertMode Then MessageBox.Show($"A total of {RecordCount:N0} records were {IIf(ChangeDelete = enumChangeDelete.Change, "changed", "deleted")}.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Add record to Tracking table
            Project.UpdateTrackingRecord(Me.TableName, Await Project.DB.GetRecordCountAsync(Me.TableName), True, Integer.MinValue)
            ' Tracking gets a fresh total row count. The journal stores the executed statement and
            ' the number of affected rows, and the pending description is then cleared.
            frmJournal.AddJournalEntry(Project, TableName, IIf(ChangeDelete = enumChangeDelete.Delete, frmJournal.enumJournalEntry.Delete, frmJournal.enumJournalEntry.Change), RecordCount, "", SqlUpdate, "", Date.MinValue, False)
            frmJournal.ClearJournalDescription()
        End Using

        Return True
    End Function

    Private Async Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click

        ' The form stays disabled if EditBackup does not return True.
        Me.Enabled = False
        If Await MainForm.EditBackup() Then Me.Enabled = True
    End Sub

    Private Async Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Dim RecordsAffected As Object = Nothing
        Using ct As New CancellationTokenSourceEx(Cancellation)
            ' Other forms are refreshed and the selected-records browser is closed only after
            ' RunSQL reports that it ran.
            If Await RunSQL(Prog) Then
                Await RefreshAllFormsAsync(Prog)
                If Not ActiveBrowser Is Nothing Then ActiveBrowser.CloseSelectedRecordsBrowser()
                If ChangeDelete = enumChangeDelete.Delete Then
                    ct.CancelAfter(Project.DB.CommandTimeout * 1000)
                    ' After a delete the table's remaining rows are counted. With prior selection
                    ' the count is overridden to 0, so the form closes because the old selection
                    ' no longer applies.
                    RecordsAffected = Await Project.DB.ExecuteScalarAsync($"SELECT COUNT(*) FROM {Project.FullTableName(TableName)}")
                    If ChangeDelete = enumChangeDelete.Delete And optPriorSelection.Checked Then RecordsAffected = 0
                ElseIf ChangeDelete = enumChangeDelete.Change Then
                    frmInfoMsg.ShowInfoMsg("Change Selected Records Key Fields", "If you changed a key field in the Working table which is linked to a Support table (e.g., Station_ID, PCode, etc.), please note that associated Support table records are not automatically updated. For example, if you change a Station ID, you may need to edit the Stations table to add or edit a record to match the new value.")
                End If
            End If
        End Using
        ' The form closes only when a delete left the table empty or used the prior selection.
        ' After a change it stays open for more edits.
        If RecordsAffected IsNot Nothing AndAlso RecordsAffected = 0 Then Me.Close()
    End Sub

End Class
