' Lets the user build a SELECT query on the current browser table one condition at a time,
' optionally joining a lookup table, and then preview, check, run or save it. Picking a table
' fills the field list, picking a field fills the operator list and starts an async load of
' distinct values into the condition boxes, and any change to a condition rebuilds the SQL preview
' through BuildSQL. PriorWhere and PriorJoin carry earlier conditions forward after Add, and
' SelectAll clears them. FillVersion lets a newer value load stop an older one that is still
' reading rows.
Imports System.Data.Common
Imports System.Globalization
Imports WRDB.Data
Imports WRDB.Controls
Imports WRDB.Controls.frmError

Public Class frmSQLQuery
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Prog is only passed on to MainForm.SelectDataAsync when the query runs; the parameterless
    ''' constructor leaves it Nothing.
    ''' </summary>
    Public Sub New(ByVal progress As IProgress(Of clsProgress))
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Prog = progress
    End Sub

    ''' <summary>
    ''' Each Execute click wraps this object in a new CancellationTokenSourceEx.
    ''' </summary>
    Private Cancellation As clsCancellation = New clsCancellation
    ''' <summary>
    ''' Used by FillConditionLists as the FROM target for the current browser, under the alias Dta.
    ''' </summary>
    Friend MyFullTableName As String
    ''' <summary>
    ''' PriorWhere and PriorJoin hold the clauses as they stood when Add was pressed; BuildSQL
    ''' appends each new condition after them, and empty means no earlier condition.
    ''' </summary>
    Private PriorWhere As String = ""
    Private PriorJoin As String = ""
    ''' <summary>
    ''' Rebuilt from scratch by every BuildSQL call; btnAdd_Click copies the latest values into
    ''' PriorWhere and PriorJoin.
    ''' </summary>
    Private WhereClause As String
    Private JoinClause As String
    Private Prog As IProgress(Of clsProgress) = Nothing
    ''' <summary>
    ''' Raised on every FillConditionLists call; a running fill compares it with its own captured
    ''' copy and stops reading once a newer fill has started.
    ''' </summary>
    Private FillVersion As Integer = 0

    Friend Property FullTableName() As String
        Get
            Return MyFullTableName
        End Get
        Set(ByVal Value As String)
            MyFullTableName = Value
        End Set
    End Property

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        'Handles['btnAdd.click] Ready the form for an additional criteria
        PriorJoin = JoinClause
        ' This snapshot only holds what the last BuildSQL produced, so the current condition must
        ' already be in the preview before Add is pressed.
        PriorWhere = WhereClause
        lblCombine.Text = "Select all records based on earlier conditions..."
        ' Showing cboCombine makes BuildSQL put its connector text in front of the next condition.
        cboCombine.Visible = True
        ' Resetting the selections fires the list change handlers, which reload fields, operators
        ' and value lists for the next condition.
        lstTables.SelectedIndex = 0
        lstFields.SelectedIndex = 0
        lstOp.SelectedIndex = 0
        cboCondition1.Text = ""
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'Handles['btnClose.click] Close this form without applying query
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        'Handles['btnHelp.click] Show web page for this form
        ShowHelp(enumHelpManuals.MainManual, enumHelpTopics.SelectSQL)
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        'Handles['btnSelectAll.Click] Set default query
        SelectAll()
    End Sub

    ''' <summary>
    ''' For example, with Current Browser, string field Station_ID, operator "=" and condition abc,
    ''' this gives the condition " WHERE Dta.Station_ID = 'abc'", which SelectBuildQuery and
    ''' SQLSelectTop then wrap into the full statement.
    ''' </summary>
    Friend Function BuildSQL() As String
        '[BuildSQL] Creates SQL statement by concatenating user inputs
        Try
            WhereClause = ""
            JoinClause = ""

            ' All three lists need a selection; otherwise no new condition is added and only the
            ' prior clauses are used.
            If Not lstTables.SelectedIndex = -1 And Not lstFields.SelectedIndex = -1 And Not lstOp.SelectedIndex = -1 Then
                ' On later conditions the connector goes first, so appending to PriorWhere reads
                ' as "... <connector> Dta.Field ...".
                If cboCombine.Visible = True Then WhereClause += " " & cboCombine.Text & " "
                WhereClause += String.Format("{0}.{1} {2} ", IIf(lstTables.SelectedIndex = 0, "Dta", lstTables.Text), lstFields.Text, lstOp.Text)

                'Determine if condition should be quoted
                Dim MyCondition As String = ""
                ' The column type comes from the in-memory dataset: index 0 maps to the "Working"
                ' table, any other index to the table of the same name.
                Dim SQLType As Type = ActiveProject.dsWRDB.Tables(IIf(lstTables.SelectedIndex = 0, "Working", lstTables.Text)).Columns(lstFields.Text).DataType
                Dim Quote As String = "'"
                Select Case lstOp.Text
                    Case "In", "Not In"
                        ' Each comma-separated item is quoted whatever the column type, and spaces
                        ' are kept: "a, b" becomes "('a',' b')".
                        Dim MyArray() As String = cboCondition1.Text.Split(",")    'put comma-separated condition list into array
                        For Each s In MyArray
                            If MyCondition <> "" Then MyCondition += ","
                            MyCondition += Quote & s & Quote
                        Next
                        MyCondition = "(" & MyCondition & ")"
                    Case "Between", "Not Between"
                        If SQLType Is GetType(Date) Then
                            MyCondition = String.Format("{0} and {1}", ActiveProject.DB.SQLDateTime(cboCondition1.Text), ActiveProject.DB.SQLDateTime(cboCondition2.Text))
                        ElseIf SQLType Is GetType(Double) Or SQLType Is GetType(Integer) Then
                            'Convert values to US number format
                            Dim condition1 As Double = 0
                            Dim condition2 As Double = 0
                            Double.TryParse(cboCondition1.Text, condition1)
                            Double.TryParse(cboCondition2.Text, condition2)
                            MyCondition = String.Format(CultureInfo.InvariantCulture, "{0} and {1}", condition1, condition2)
                        Else
                            ' Any other type gets both values in single quotes, as typed.
                            MyCondition = String.Format("{0}{1}{2} and {3}{4}{5}", Quote, cboCondition1.Text, Quote, Quote, cboCondition2.Text, Quote)
                        End If
                    ' Null tests take no value, so the clause ends with the operator.
                    Case "Is Null", "Is Not Null"
                        MyCondition = ""
                    Case Else
                        If SQLType Is GetType(Date) Then
                            MyCondition = ActiveProject.DB.SQLDateTime(cboCondition1.Text)
                        ElseIf SQLType Is GetType(Boolean) Then
                            Dim StateText As String = "False"
                            ' The value is true when the text, with "=" removed and trimmed,
                            ' starts with T in either case, or when Val gives 1; anything else is
                            ' false.
                            If cboCondition1.Text.Replace("=", "").Trim.ToUpper.StartsWith("T") Or Val(cboCondition1.Text) = 1 Then StateText = "True"
                            MyCondition = ActiveProject.DB.SQLLogical(StateText)
                        ElseIf SQLType Is GetType(Double) Or SQLType Is GetType(Integer) Then
                            Dim temp As Double = 0
                            ' Text that fails to parse leaves temp at 0, so the condition becomes
                            ' "0".
                            Double.TryParse(cboCondition1.Text, temp)
                            MyCondition = temp.ToString(CultureInfo.InvariantCulture)
                        Else
                            MyCondition = String.Format("{0}{1}{2}", Quote, cboCondition1.Text, Quote)
                        End If
                End Select
                WhereClause += MyCondition
            End If

            ' Only the first condition gets the WHERE keyword. With PriorWhere " WHERE Dta.A = 1"
            ' and a new " AND Dta.B = 2", the result is " WHERE Dta.A = 1 AND Dta.B = 2"; with no
            ' new condition the prior text stands unchanged.
            If WhereClause <> "" Then
                If PriorWhere = "" Then WhereClause = " WHERE " & WhereClause Else WhereClause = PriorWhere & WhereClause
            Else
                WhereClause = PriorWhere
            End If

            ' A join is needed only when a lookup table is chosen; its key column is picked by
            ' table name.
            If lstTables.SelectedIndex > 0 Then 'Need to create join clause
                Dim JoinField As String = ""
                Select Case lstTables.Text
                    Case "Stations", "StaGrp"
                        JoinField = "Station_ID"
                    Case "PCodes", "PCodeGrp"
                        JoinField = "PCode"
                    Case "CCodes"
                        JoinField = "CCode"
                    Case "RCodes"
                        JoinField = "RCode"
                    Case "Tracking"
                        JoinField = "Track_ID"
                End Select
                ' Tracking rows for a Selected-type browser are matched on the temp and master
                ' table names, not on a key column.
                If lstTables.Text = "Tracking" And ActiveTableType() = clsProject.enumTableTypes.Selected Then
                    'Build special join clause for tracking table located in a browser
                    JoinClause = String.Format(" INNER JOIN {0} {1} ON {2}.Temp_DB_Name = '{3}' AND {4}.Master_DB_Name = '{5}'", ActiveProject.FullTableName(lstTables.Text), lstTables.Text, lstTables.Text, ActiveTableName, lstTables.Text, ActiveProject.MasterTableName)
                Else 'Build normal join clause using selected field
                    JoinClause = String.Format(" INNER JOIN {0} {1} ON Dta.{2} = {3}.{4}", ActiveProject.FullTableName(lstTables.Text), lstTables.Text, JoinField, lstTables.Text, JoinField)
                End If
            End If
            ' When an earlier condition already used the same table, the identical join text is
            ' dropped so that table is not joined twice.
            If PriorJoin.Contains(JoinClause) Then JoinClause = ""
            JoinClause = PriorJoin & JoinClause

            ' SelectBuildQuery shapes join and where text according to cboOption, and SQLSelectTop
            ' applies txtRowLimit only when chkRowLimit is checked, passing 0 otherwise.
            BuildSQL = ActiveProject.DB.SQLSelectTop(MainForm.SelectBuildQuery(cboOption.SelectedIndex, JoinClause & WhereClause), IIf(chkRowLimit.Checked, txtRowLimit.Text, 0))

        Catch ex As Exception
            ErrorMsg(, ex)
            ' On any error the message is shown and an empty string comes back, which the callers
            ' still format into the preview.
            BuildSQL = ""
        End Try
    End Function

    ''' <summary>
    ''' Only the string operator list starts with "Like", so the swap to the first character of the
    ''' culture's decimal separator applies only to non-string fields.
    ''' </summary>
    Private Sub cboCondition_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCondition2.KeyPress, cboCondition1.KeyPress 'Use local separator character instead of period
        'Handles['cboCondition1/2.KeyPress] Use local separator character instead of period
        If lstOp.Items.Count > 0 AndAlso lstOp.Items(0) = "=" AndAlso e.KeyChar = "." Then e.KeyChar = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
    End Sub

    ''' <summary>
    ''' The available-values checkbox is usable only when the query targets the current table.
    ''' </summary>
    Private Sub cboOption_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOption.SelectionChangeCommitted
        'Handles['cboOption.SelectionChangeCommitted] Enable avaiable checkbox if active table is browser
        chkAvail.Enabled = (cboOption.SelectedIndex = 0)
    End Sub

    ''' <summary>
    ''' The order of the two Replace calls matters: collapsing '' first keeps already doubled
    ''' apostrophes from doubling again, so "O'Brien" and "O''Brien" both end as "O''Brien" and
    ''' repeated events leave it unchanged. Only cboCondition1 is treated.
    ''' </summary>
    Private Sub cbo_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCondition1.Validated, cboCondition2.Validated, _
    lstOp.SelectedIndexChanged, cboCondition1.SelectedIndexChanged, cboCondition2.SelectedIndexChanged
        'Handles['cboCondition1/2.Validated/SelectedIndexChanged, lstOp.SelectedIndexChanged] Reformat condition and rebuild SQL if the control changes
        cboCondition1.Text = cboCondition1.Text.Replace("''", "'") 'Ensure no apostrophes are doubled or tripled from the validation list
        cboCondition1.Text = cboCondition1.Text.Replace("'", "''") 'Make sure there aren't any single apostrophes from data validation
        If lstOp.Text.Contains("Like") Then cboCondition1.Text = fixLikeWildcards(cboCondition1.Text) 'Convert DOS-Like wildcards to SQL wildcards
        txtSQL.Text = ToFmt(FormatSQL(BuildSQL, False)).Replace(vbCr, vbCrLf)
    End Sub

    Private Sub chkAutoClose_Click(sender As Object, e As EventArgs) Handles chkAutoClose.Click
        'Handles['chkAutoClose.click] Check or uncheck auto-close feature
        ApplicationSettings.QueryCloseOnExecute = chkAutoClose.Checked
        ' With auto-close on, Enter runs the query through btnExecute.
        If ApplicationSettings.QueryCloseOnExecute Then Me.AcceptButton = btnExecute Else Me.AcceptButton = Nothing
    End Sub

    ''' <summary>
    ''' For example "AB*" becomes "AB%" and "A?C" becomes "A_C". The output has none of the replaced
    ''' characters, so running it again on each change alters nothing.
    ''' </summary>
    Private Function fixLikeWildcards(ByVal s As String) As String
        'Convert from DOS-like wildcards to SQL wildcards
        s = s.Replace("..", "%")
        s = s.Replace("*", "%")
        s = s.Replace("@", "_")
        s = s.Replace("?", "_")
        Return s
    End Function

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub frmSQLQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Handles[MyBase.Load] Initialize variables when loading form

        Call GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        ' Restores the saved row-limit controls in tblLimit.
        Call GetControlValues("WRDB6", tblLimit)

        ' A missing, zero or negative saved limit falls back to 1000.
        If Val(txtRowLimit.Text) <= 0 Then txtRowLimit.Text = "1000"
        cboOption.SelectedIndex = 0
        lstTables.Items.Add("Current Browser")
        ' Only the listed table types are added, by enum name, after "Current Browser"; index 0
        ' means the working table throughout, and the names are what BuildSQL and the dataset
        ' lookups use.
        For i = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking
            Select Case CType(i, clsProject.enumTableTypes)
                Case clsProject.enumTableTypes.Agencies _
                    , clsProject.enumTableTypes.CCodes _
                    , clsProject.enumTableTypes.PCodeGrp _
                    , clsProject.enumTableTypes.PCodes _
                    , clsProject.enumTableTypes.QCodes _
                    , clsProject.enumTableTypes.RCodes _
                    , clsProject.enumTableTypes.StaGrp _
                    , clsProject.enumTableTypes.Stations _
                    , clsProject.enumTableTypes.Tracking
                Case Else
                    Continue For
            End Select
            lstTables.Items.Add(i.ToString)
        Next

        ' This must follow filling lstTables because SelectAll selects its first item.
        Call SelectAll()
        chkAvail.Visible = False : chkAvail.Visible = True

        chkAvail.Checked = ActiveProject.SelectAvailable
        cboCombine.SelectedIndex = 0
        cboOption.SelectedIndex = 0 'Default; select from current table
        chkAutoClose.Checked = ApplicationSettings.QueryCloseOnExecute
        If ApplicationSettings.QueryCloseOnExecute Then Me.AcceptButton = btnExecute
        AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub frmSQLQuery_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'Handles[Me.FormClosed]
        Call SetControlValues("WRDB6", tblLimit)
        ' Row-limit values and window position are saved here and read back on the next load.
        SaveWindowPos("WRDB6", Me)
    End Sub
    
    Private Sub frmSQLQuery_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Handles[Me.FormClosing]
    End Sub

    Private Sub lnkSqlValid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkSqlValid.Click
        'Handles['lnkSqlValid.click] Indicate whether SQL syntax is valid
        If ActiveProject.DB.IsSqlValid(txtSQL.Text) = True Then
            MessageBox.Show("The SQL string has a valid syntax.", "SQL Query")
        Else
            MessageBox.Show("The SQL string has an invalid syntax.", "SQL Syntax Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub lstOp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstOp.SelectedIndexChanged
        'Handles['lstOp.SelectedIndexChanged] Show or hide based on selection
        lblCondition1.Visible = Not lstOp.Text.ToUpper.Contains("NULL")
        cboCondition1.Visible = Not lstOp.Text.ToUpper.Contains("NULL")
        lblCondition2.Visible = lstOp.Text.ToUpper.Contains("BETWEEN")
        cboCondition2.Visible = lstOp.Text.ToUpper.Contains("BETWEEN")
    End Sub

    Private Sub lstTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTables.SelectedIndexChanged
        'Handles['lstTables.SelectedIndexChanged] Fill field list
        If lstTables.SelectedIndex = -1 Then Exit Sub
        lstFields.Items.Clear()
        For Each COL As DataColumn In ActiveProject.dsWRDB.Tables(IIf(lstTables.SelectedIndex = 0, "Working", lstTables.Text)).Columns
            ' Unique columns and the RecID and Blob columns are not offered as fields.
            If COL.Unique = False AndAlso COL.ColumnName.ToUpper <> "RECID" AndAlso COL.ColumnName.ToUpper <> "BLOB" Then lstFields.Items.Add(COL.ColumnName)
        Next
        lstOp.Items.Clear() : cboCondition1.Items.Clear() : cboCondition2.Items.Clear()
        ' Selecting the first field fires lstFields_SelectedIndexChanged, which fills the operator
        ' and value lists; with no fields they stay empty.
        If lstFields.Items.Count > 0 Then lstFields.SelectedIndex = 0 'Trigger the change event of the field list to load the condition lists
    End Sub

    ''' <summary>
    ''' Always returns True; with no field or operator selected, BuildSQL adds no condition and the
    ''' preview shows the unfiltered base query.
    ''' </summary>
    Private Function SelectAll() As Boolean
        'Set filter to default state which would return the working table unmodified
        PriorWhere = ""
        PriorJoin = ""
        lblCombine.Text = "Select all records in the current working table where..."
        cboCombine.Visible = False
        lstTables.SelectedIndex = 0
        lstFields.SelectedIndex = -1
        lstOp.SelectedIndex = -1
        cboCondition1.Text = ""
        cboOption.SelectedIndex = 0
        txtSQL.Text = ToFmt(FormatSQL(BuildSQL, False)).Replace(vbCr, vbCrLf)
        Return True
    End Function

    Private Sub TableLayoutPanel1_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel1.Paint

    End Sub

    Private Sub txtSQL_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSQL.TextChanged
        'Handles['txtSQL.TextChanged] Identify whether SQL syntax is valid
        UpdateValidLink(txtSQL.Text)
    End Sub

    Private Sub UpdateValidLink(SQL As String)
        'Validate query syntax and set link
        If Project.DB.IsSqlValid(SQL) Then
            lnkSqlValid.Text = "Query syntax is valid"
            picSqlValid.Image = My.Resources.OK
            ' Add is enabled only for valid syntax, so an invalid preview is never copied into
            ' PriorWhere.
            btnAdd.Enabled = True
        Else
            lnkSqlValid.Text = "Query syntax is invalid..."
            picSqlValid.Image = My.Resources.Critical
            btnAdd.Enabled = False
        End If
    End Sub

    Private Async Sub btnExecute_Click(sender As Object, e As EventArgs) Handles btnExecute.Click
        'Handles['btnExecute.click] Execute query and close form
        Try
            Using CanTok As New CancellationTokenSourceEx(Cancellation)
                ' The button stays disabled while the query runs; the Finally block enables it
                ' again even after the early Exit Sub.
                btnExecute.Enabled = False
                ' Line breaks added by the preview formatting are turned into spaces before
                ' execution.
                If Await MainForm.SelectDataAsync(txtSQL.Text.Replace(vbCrLf, " "), cboOption.SelectedIndex, False, Prog, CanTok.Token) Then btnExecute.Enabled = True Else Exit Sub
                ' The whole form's control values are saved only after a successful run.
                Call SetControlValues("WRDB6", Me)
                If ApplicationSettings.QueryCloseOnExecute Then Me.Close()
            End Using
        Catch ex As Exception
            ErrorMsg(, ex)
        Finally
            btnExecute.Enabled = True
        End Try
    End Sub
    Private Async Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        'Handles['btnSave.click] Save query
        Await MainForm.SaveQueryAsync(txtSQL.Text, (cboOption.SelectedIndex <> 0))
    End Sub

    Private Async Sub chkAvail_Click(sender As Object, e As EventArgs) Handles chkAvail.Click
        'Handles['chkAvail.click] When checked, make value drop-down display all available values of the selected table
        Try
            Await FillConditionLists()
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub
    
    ''' <summary>
    ''' With chkAvail checked, values come from the current browser data, joined to the lookup table
    ''' when one is chosen; unchecked, they come from the matching lookup table, or for LCODE and
    ''' SCODE from Validation rows filtered by Field_Name. Working-table fields outside that mapping
    ''' get no value list.
    ''' </summary>
    Private Async Function FillConditionLists() As Task(Of Boolean)
        'Fill the two condition combo-boxes with specific filed values
        If lstTables.SelectedIndex = -1 Or lstFields.SelectedIndex = -1 Then Return False
        Dim FromClause, TableName As String

        If chkAvail.Checked Then
            If lstTables.SelectedIndex = 0 Then
                FromClause = MyFullTableName & " Dta"
                TableName = "Dta"
            Else
                Dim JoinField As String = ""
                Select Case lstTables.Text
                    Case "Stations", "StaGrp"
                        JoinField = "Station_ID"
                    Case "PCodes", "PCodeGrp"
                        JoinField = "PCode"
                    Case "CCodes"
                        JoinField = "CCode"
                    Case "RCodes"
                        JoinField = "RCode"
                    Case "Tracking"
                        JoinField = "Track_ID"
                End Select
                FromClause = String.Format("{0} INNER JOIN {1} Dta ON {2}.{3}=Dta.{4}", lstTables.Text, MyFullTableName, lstTables.Text, JoinField, JoinField)
                TableName = lstTables.Text
            End If
        Else
            If lstTables.SelectedIndex = 0 Then
                Select Case lstFields.Text.ToUpper
                    Case "STATION_ID"
                        FromClause = "Stations"
                    Case "PCODE"
                        FromClause = "PCodes"
                    Case "CCODE"
                        FromClause = "CCodes"
                    Case "QCODE"
                        FromClause = "QCodes"
                    Case "AGENCY"
                        FromClause = "Agencies"
                    Case "LCODE", "SCODE"
                        FromClause = "Validation"
                    Case Else
                        FromClause = ""
                End Select
            Else
                FromClause = lstTables.Text
            End If
            TableName = FromClause
        End If

        ' The version is raised before the early return, so any older fill still reading sees the
        ' change and stops.
        cboCondition1.Items.Clear() : cboCondition2.Items.Clear()
        FillVersion += 1
        Dim MyVersion As Integer = FillVersion
        If FromClause = "" Then Return True
        cboCondition1.Text = "Filling list..." : cboCondition2.Text = "Filling list..."
        Dim SQL As String = ""
        If FromClause = "Validation" Then
            SQL = String.Format("SELECT DISTINCT {0}.Valid_Value FROM {1} WHERE Field_Name='{2}' ORDER BY {3}.Valid_Value", TableName, FromClause, lstFields.Text, TableName)
        Else
            SQL = String.Format("SELECT DISTINCT {0}.{1} FROM {2} ORDER BY {3}.{4}", TableName, lstFields.Text, FromClause, TableName, lstFields.Text)
        End If
        Using Cn As DbConnection = Project.DB.CreateConnection()
            Await Cn.OpenAsync
            Using Dr As DbDataReader = Await ActiveProject.DB.ExecuteReaderAsync(SQL, Cn)
                Dim V As String
                While Dr IsNot Nothing AndAlso Await Dr.ReadAsync()
                    ' Checked on each row, so a superseded fill returns without adding more items
                    ' or clearing the placeholder text.
                    If MyVersion <> FillVersion Then Return False
                    If Not Dr.IsDBNull(0) Then
                        V = "" 'Item being queried may be date or other data-type that cannot be simply concatenated
                        ' Dates are shown in MyDateTimeFormat; other values go in as returned.
                        If TypeOf Dr.GetValue(0) Is DateTime Then V = CDate(Dr.GetDateTime(0)).ToString(MyDateTimeFormat) Else V = Dr.GetValue(0)
                        cboCondition1.Items.Add(V) : cboCondition2.Items.Add(V)
                        ' The count is checked after adding, so the lists keep 1001 values
                        ' followed by a marker, and reading stops.
                        If cboCondition1.Items.Count > 1000 Then cboCondition1.Items.Add("(There were too many items...)") : cboCondition2.Items.Add("(There were too many items...)") : Exit While
                    End If
                End While
                cboCondition1.Text = "" : cboCondition2.Text = ""
            End Using
        End Using
        Return True
    End Function
    Private Async Sub lstFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFields.SelectedIndexChanged
        'Handles['lstFields.SelectedIndexChanged]
        Try
            Dim dc As DataColumn
            Dim DataType As Type
            lstOp.Items.Clear()
            If lstFields.SelectedIndex = -1 Then Exit Sub
            ' The operators offered depend on the column type, looked up as in BuildSQL.
            dc = ActiveProject.dsWRDB.Tables(IIf(lstTables.SelectedIndex = 0, "Working", lstTables.Text)).Columns(lstFields.Text)
            DataType = dc.DataType
            If DataType Is GetType(String) Then
                lstOp.Items.AddRange(New String() {"Like", "In", "=", "<", "<=", ">", ">=", "Between", "Is Null", "Not Like", "Not In", "<>", "Not Between", "Is Not Null"})
            ElseIf DataType Is GetType(Boolean) Then
                lstOp.Items.AddRange(New String() {"=", "Is Null", "Is Not Null"})
            Else
                lstOp.Items.AddRange(New String() {"=", "<", "<=", ">", ">=", "Between", "Is Null", "<>", "Not Between", "Is Not Null"})
            End If
            ' Selecting the first operator fires both lstOp handlers, which set value-box
            ' visibility and rebuild the preview.
            lstOp.SelectedIndex = 0
            cboCondition1.Text = "" : cboCondition2.Text = "" 'Fill value lists
            Await FillConditionLists()
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub
End Class
