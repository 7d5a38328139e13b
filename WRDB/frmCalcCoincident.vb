' Builds one labelled combo box per input name, with the result PCode, CCode and target table
' pickers below, and fills their lists on load. Preview reads the selected data, groups values by
' station and date/time, and passes each group's inputs to the derived form's Calculate. It keeps
' only finite results, rounded, in Results. Append writes Results to the chosen table in one
' transaction, updates the tracking, owner and journal records, opens the table and closes the
' form. Append is enabled only after a Preview that produced rows, so it always works on the last
' preview.
Imports WRDB.Data

''' <summary>
''' Common screen of the calculations that combine concurrent values (same station and date/time)
''' of several PCodes in the selected data into one computed value (frmCalcDO, frmCalcLoad,
''' frmCalcWQI, frmCalcLSI): pick the input PCodes, preview the results, then append them to a
''' Working table under the chosen PCode and CCode.
''' </summary>
Public MustInherit Class frmCalcCoincident
    Inherits Form

    Protected Prog As IProgress(Of clsProgress)
    ''' <summary>
    ''' The position of each name is its index in cboInputs, in the Values array given to Calculate,
    ''' and in the PCodes array built by Preview.
    ''' </summary>
    Protected ReadOnly InputNames As String()
    Protected ReadOnly cboInputs As New List(Of ComboBox)
    ''' <summary>
    ''' Added to the form but filled by no code here, so derived forms can put extra options in it.
    ''' </summary>
    Protected ReadOnly pnlOptions As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
    Protected WithEvents cboPCodeOut As New ComboBox With {.Width = 260, .DropDownStyle = ComboBoxStyle.DropDownList}
    Protected WithEvents cboCCode As New ComboBox With {.Width = 260, .DropDownStyle = ComboBoxStyle.DropDownList}
    Protected ReadOnly cboTableName As New ComboBox With {.Width = 260, .DropDownStyle = ComboBoxStyle.DropDownList}
    Protected ReadOnly dgRecords As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False}
    Private WithEvents btnPreview As New Button With {.Text = "&Preview", .AutoSize = True}
    Private WithEvents btnAppend As New Button With {.Text = "&Append", .AutoSize = True, .Enabled = False}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .AutoSize = True, .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' Set by each Preview that gets data and read by Append.
    ''' </summary>
    Private Results As DataTable

    ''' <summary>The computed value from the inputs in InputNames' order (Double.NaN where an input is not used); NaN when none can be computed.</summary>
    Protected MustOverride Function Calculate(Values As Double()) As Double

    ''' <summary>Inputs that must be chosen.</summary>
    Protected Overridable Function RequiredInputs() As Boolean()
        ' By default every input is required; an override can mark some optional so they may stay
        ' at "(Not Used)".
        Return Enumerable.Repeat(True, InputNames.Length).ToArray
    End Function

    ''' <summary>
    ''' The parameter shadows the field of the same name, which is why the field is set through Me.
    ''' </summary>
    Protected Sub New(prog As IProgress(Of clsProgress), Title As String, ParamArray InputNames As String())
        Me.Prog = prog
        Me.InputNames = InputNames
        Text = Title
        ClientSize = New Size(620, 520)
        StartPosition = FormStartPosition.CenterParent
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 2}
        For Each n In InputNames
            Dim cbo As New ComboBox With {.Width = 260, .DropDownStyle = ComboBoxStyle.DropDownList}
            cboInputs.Add(cbo)
            tbl.Controls.Add(New Label With {.Text = n & ":", .AutoSize = True, .Anchor = AnchorStyles.Left})
            tbl.Controls.Add(cbo)
        Next
        For Each l In {"Result PCode:", "Result CCode:", "Append to table:"}
            tbl.Controls.Add(New Label With {.Text = l, .AutoSize = True, .Anchor = AnchorStyles.Left})
            ' Choose is 1-based while IndexOf is 0-based, so adding 1 pairs each label with its
            ' box: "Result CCode:" has index 1, so it gets Choose(2) = cboCCode.
            tbl.Controls.Add(Choose(Array.IndexOf({"Result PCode:", "Result CCode:", "Append to table:"}, l) + 1, cboPCodeOut, cboCCode, cboTableName))
        Next
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pnl.Controls.AddRange({btnCancel, btnAppend, btnPreview})
        ' Docking lays out the last-added control first, so the Fill grid is added first and takes
        ' only the space the top and bottom panels leave.
        Controls.Add(dgRecords)
        Controls.Add(pnlOptions)
        Controls.Add(tbl)
        Controls.Add(pnl)
        CancelButton = btnCancel
    End Sub

    Private Async Sub frmCalcCoincident_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form stays disabled until every list is filled, so no button can run against empty
        ' lists.
        Enabled = False
        Project.FillPickListReset()
        For Each cbo In cboInputs
            ' Input lists hold only PCodes found in the selected data, with "(Not Used)" first;
            ' that is why Preview counts an input as chosen only when SelectedIndex > 0.
            Await Project.FillPickListAsync(cbo, clsProject.SelectedData, "PCodes", "PCode", "Anal_Name", "(Not Used)")
        Next
        Await Project.FillPickListAsync(cboPCodeOut, "", "PCodes", "PCode", "Anal_Name", "(Create New)")
        Await Project.FillPickListAsync(cboCCode, "", "CCodes", "CCode", "CCode_Name", "(Create New)", Nothing, "", True)
        frmCalcNew.RefreshTableList(cboTableName)
        If cboTableName.Items.Count > 0 Then cboTableName.SelectedIndex = 0
        Enabled = True
    End Sub

    Private Async Sub cboPCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPCodeOut.SelectionChangeCommitted
        Await frmCalcNew.PCodeSelectionCommittedAsync(cboPCodeOut)
    End Sub

    Private Async Sub cboCCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCCode.SelectionChangeCommitted
        Await frmCalcNew.CCodeSelectionCommittedAsync(cboCCode)
    End Sub

    ''' <summary>Joins the selected data's values of the chosen PCodes by station and date/time and computes each result.</summary>
    Private Async Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        Dim Req = RequiredInputs()
        Dim PCodes(cboInputs.Count - 1) As String
        For i = 0 To cboInputs.Count - 1
            If cboInputs(i).SelectedIndex > 0 Then PCodes(i) = Project.GetPickList(cboInputs(i))
            ' An optional input left unchosen keeps PCodes(i) as Nothing; it then gets no column
            ' and a NaN value.
            If Req(i) AndAlso PCodes(i) Is Nothing Then
                WarningMsg($"You must select the PCode for {InputNames(i)}.")
                Exit Sub
            End If
        Next
        Prog.Report(New clsProgress("Compiling data...", True))
        ' Every row of the selected data is read, and the joining is done in memory.
        Dim dt = Await Project.DB.CreateDataTableAsync($"SELECT Station_ID,Date_Time,PCode,Result FROM {clsProject.SelectedData} ORDER BY Station_ID,Date_Time")
        Prog.Report(Nothing)
        ' When no table comes back, the earlier Results and grid stay as they were.
        If dt Is Nothing Then Exit Sub
        Results = New DataTable("CrossTab")
        Results.Columns.Add("Station_ID", GetType(String))
        Results.Columns.Add("Date_Time", GetType(Date))
        For i = 0 To InputNames.Length - 1
            If PCodes(i) IsNot Nothing Then Results.Columns.Add(InputNames(i), GetType(Double))
        Next
        Results.Columns.Add("Result", GetType(Double))
        ' Rows with a null Result are dropped first, and rows sharing both station and date/time
        ' form one group.
        For Each grp In dt.Rows.Cast(Of DataRow).Where(Function(r) Not IsDBNull(r("Result"))).GroupBy(Function(r) (CStr(r("Station_ID")), CDate(r("Date_Time"))))
            Dim Values(InputNames.Length - 1) As Double
            Dim Complete As Boolean = True
            For i = 0 To InputNames.Length - 1
                Values(i) = Double.NaN
                If PCodes(i) Is Nothing Then Continue For
                Dim PCode = PCodes(i).Trim
                ' Both sides are trimmed before comparing; if a group has the same PCode twice,
                ' the first row is used.
                Dim r = grp.FirstOrDefault(Function(x) CStr(x("PCode")).Trim = PCode)
                ' A group missing any chosen PCode gives no result at all.
                If r Is Nothing Then Complete = False : Exit For
                Values(i) = CDbl(r("Result"))
            Next
            If Not Complete Then Continue For
            Dim Result = Calculate(Values)
            ' Results that are NaN or infinite, such as from a division by zero in Calculate, are
            ' not stored.
            If Double.IsNaN(Result) OrElse Double.IsInfinity(Result) Then Continue For
            Dim row = Results.NewRow
            row("Station_ID") = grp.Key.Item1 : row("Date_Time") = grp.Key.Item2
            For i = 0 To InputNames.Length - 1
                If PCodes(i) IsNot Nothing Then row(InputNames(i)) = Values(i)
            Next
            ' Stored to four decimals: 3.14159 becomes 3.1416.
            row("Result") = Math.Round(Result, 4)
            Results.Rows.Add(row)
        Next
        dgRecords.DataSource = Results
        btnAppend.Enabled = Results.Rows.Count > 0
        If Results.Rows.Count = 0 Then WarningMsg("No coincident values of the specified parameters were found.")
    End Sub

    Private Async Sub btnAppend_Click(sender As Object, e As EventArgs) Handles btnAppend.Click
        Dim PCode As String = Project.GetPickList(cboPCodeOut), CCode As String = Project.GetPickList(cboCCode)
        ' A PCode starting with "(" is rejected, but for CCode only entries starting with
        ' "(Create" are.
        If PCode = "" OrElse PCode.StartsWith("(") OrElse CCode Is Nothing OrElse CCode.StartsWith("(Create") Then
            WarningMsg("You must select a valid PCode and CCode before continuing.")
            Exit Sub
        End If
        Dim TableName As String = cboTableName.Text
        ' "(Current Table)" resolves to the open browser's table, or to Nothing when none is open.
        ' Any other entry in parentheses is rejected.
        If TableName = "(Current Table)" Then
            TableName = ActiveBrowser?.FullTableName
        ElseIf TableName.StartsWith("(") Then
            TableName = Nothing
        End If
        If String.IsNullOrEmpty(TableName) Then
            WarningMsg("You must select an existing Working table to append the results to.")
            Exit Sub
        End If
        If MessageBox.Show($"You are about to append {Results.Rows.Count:N0} computed values to the table {TableName} with PCode {PCode} and CCode {CCode}. Are you sure you want to continue?", Text,
                           MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        Using table As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, TableName)
            ' Inserts run in one transaction. A failed insert rolls back every row of this append,
            ' so the table is left unchanged.
            table.BeginTransaction()
            For i = 0 To Results.Rows.Count - 1
                Dim r = Results.Rows(i)
                If Not Await table.InsertRecordAsync(New clsDataRecord(r("Station_ID"), r("Date_Time"), PCode, r("Result"), CCode)) Then
                    WarningMsg("Unable to update table.")
                    Await table.CloseAsync(clsWRDBTable.enumEndTransaction.Rollback, True)
                    Exit Sub
                End If
                ' Progress counts from 0 to Rows.Count - 1.
                Prog.Report(New clsProgress("Saving computed values...", i, Results.Rows.Count - 1, False))
            Next
            Await table.CloseAsync(clsWRDBTable.enumEndTransaction.Commit, True)
        End Using
        Prog.Report(Nothing)
        ' The tracking count is read again after the commit, so it includes the rows just added.
        Project.UpdateTrackingRecord(TableName, Await Project.GetRecordCountAsync(TableName))
        Await Project.UpdateOwnerFieldAsync(TableName)
        frmJournal.AddJournalEntry(Project, TableName, frmJournal.enumJournalEntry.Calculate, Results.Rows.Count, "", Text, "")
        Await MainForm.OpenDataTableAsync(TableName, Prog)
        Close()
    End Sub

    ''' <summary>Linear interpolation in a table of (x, y) points, held flat at the ends.</summary>
    Protected Shared Function Interpolate(x As Double, Points As Double(,)) As Double
        ' Points must be ordered by rising x, since the first point whose x is not below the
        ' argument ends the search. Values outside the table take the end y.
        Dim n = Points.GetLength(0)
        If x <= Points(0, 0) Then Return Points(0, 1)
        For i = 1 To n - 1
            ' With points (0, 0) and (10, 100), x = 4 gives 0 + 4 * 100 / 10 = 40. An x equal to
            ' an earlier point's x already returned on that point, so equal x values never divide
            ' by zero.
            If x <= Points(i, 0) Then Return Points(i - 1, 1) + (x - Points(i - 1, 0)) * (Points(i, 1) - Points(i - 1, 1)) / (Points(i, 0) - Points(i - 1, 0))
        Next
        Return Points(n - 1, 1)
    End Function

End Class
