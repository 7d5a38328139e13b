' Lets the user build or edit one named mapping from a source table's columns onto the fixed WRDB
' field list. The form has two modes. In connection mode the tables and columns come from the
' external database. In data-file mode they come from the clsData object, which also supplies the
' station and parameter lists. Load fills the table list and restores any saved mapping of the
' current name. Selecting a table refills the grid, and the grid's rows follow WRDBFields. OK then
' turns the grid, lists and dates into one clsTableMapping, stored by connection and mapping name.
Imports WRDB.Data

''' <summary>
''' Defines how a table of an external connection (or a dataset of a data file) maps onto WRDB fields: the source
''' table, the source column for each WRDB field (or "(None)"), the stations and parameters to take (none checked =
''' all), an optional date range, and whether mapping is bypassed. OK saves the mapping under TableConnectionName
''' through clsConnections.TableMappingInfo; clsExternalData reads it back when building its SQL or importing.
''' </summary>
Public Class frmTableMapping
    Inherits Form

    ''' <summary>
    ''' WRDB fields in the order the mapping's alFieldNames keeps them (clsExternalData.BuildSQL reads them so).
    ''' </summary>
    Friend Shared ReadOnly WRDBFields() As String = {"Station_ID", "PCode", "Date_Time", "Result", "RCode", "CCode", "Agency", "LEW_Pct", "Depth_M",
                "Date", "Year_Month (YYYYMM)", "Day of Month", "Time (HH:MM)", "LCode", "SCode", "QCode", "Validated",
                "Create_Update", "Owner", "Track_ID"}
    ''' <summary>
    ''' Marks an unmapped field. It is also the first entry in every source column list, so a cell
    ''' can always be set back to it.
    ''' </summary>
    Private Const NoField As String = "(None)"

    Private ReadOnly ConnectionName As String
    Private ReadOnly DataSource As clsData
    ''' <summary>
    ''' Set only in connection mode, during Load. It stays Nothing for data files, which is why the
    ''' table-change handler tests it.
    ''' </summary>
    Private ExternalDB As clsDB

    Friend WithEvents cboTableName As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
    Friend WithEvents txtName As New TextBox With {.Dock = DockStyle.Fill}
    Friend WithEvents chkBypassMapping As New CheckBox With {.Text = "Bypass mapping (the table already has WRDB field names)", .AutoSize = True}
    Friend WithEvents chkPermanent As New CheckBox With {.Text = "Create permanent table", .AutoSize = True}
    Friend WithEvents dgFields As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Friend WithEvents lstStations As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True, .IntegralHeight = False}
    Friend WithEvents lstParameters As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True, .IntegralHeight = False}
    ''' <summary>
    ''' With the check box cleared, the date is no limit; btnOK_Click then stores Date.MinValue or
    ''' Date.MaxValue.
    ''' </summary>
    Friend WithEvents dtpMinDate As New DateTimePicker With {.ShowCheckBox = True, .Checked = False, .Format = DateTimePickerFormat.Short}
    Friend WithEvents dtpMaxDate As New DateTimePicker With {.ShowCheckBox = True, .Checked = False, .Format = DateTimePickerFormat.Short}
    Friend WithEvents btnOK As New Button With {.Text = "OK", .AutoSize = True}
    Friend WithEvents btnCancel As New Button With {.Text = "Cancel", .AutoSize = True, .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' Kept as a field because its item list is replaced every time the source table changes.
    ''' </summary>
    Private ReadOnly colSource As New DataGridViewComboBoxColumn With {.HeaderText = "Source Column", .FlatStyle = FlatStyle.Flat}

    ''' <summary>
    ''' For a table of a named external connection; TableName is the mapping to edit ("" for a new one).
    ''' </summary>
    Public Sub New(ConnectionName As String, TableName As String)
        Me.ConnectionName = ConnectionName
        ' txtName already exists as a field initializer, so the name can be set before BuildForm
        ' runs.
        TableConnectionName = TableName
        BuildForm()
        ' In connection mode Load never fills these lists, so they stay empty and are disabled.
        lstStations.Enabled = False
        lstParameters.Enabled = False
    End Sub

    ''' <summary>
    ''' For a data file; its mappings are kept under the connection name "DataFiles", and its datasets (plus "(All)")
    ''' are the tables.
    ''' </summary>
    Public Sub New(DataSource As clsData)
        ConnectionName = "DataFiles"
        Me.DataSource = DataSource
        BuildForm()
    End Sub

    ''' <summary>
    ''' Backed directly by the name box, so a caller reads the user's edited name after the dialog
    ''' closes.
    ''' </summary>
    Public Property TableConnectionName As String
        Get
            Return txtName.Text
        End Get
        Set(value As String)
            txtName.Text = value
        End Set
    End Property

    Private Sub BuildForm()
        Text = "Table Mapping"
        Size = New Size(720, 560)
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = btnOK
        CancelButton = btnCancel
        dgFields.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "WRDB Field", .ReadOnly = True})
        dgFields.Columns.Add(colSource)

        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 4, .RowCount = 7, .Padding = New Padding(6)}
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        For i As Integer = 0 To 6
            ' Only row 3 stretches, giving the grid and the two lists all the spare height.
            tbl.RowStyles.Add(If(i = 3, New RowStyle(SizeType.Percent, 100), New RowStyle(SizeType.AutoSize)))
        Next
        tbl.Controls.Add(New Label With {.Text = "Mapping name:", .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, 0)
        tbl.Controls.Add(txtName, 1, 0)
        tbl.Controls.Add(New Label With {.Text = "Source table:", .AutoSize = True, .Anchor = AnchorStyles.Left}, 2, 0)
        tbl.Controls.Add(cboTableName, 3, 0)
        tbl.Controls.Add(chkBypassMapping, 0, 1) : tbl.SetColumnSpan(chkBypassMapping, 4)
        ' The label has just been added at (0, 2), so it is fetched back from the grid in order to
        ' span it.
        tbl.Controls.Add(New Label With {.Text = "Field mapping:", .AutoSize = True}, 0, 2) : tbl.SetColumnSpan(tbl.GetControlFromPosition(0, 2), 2)
        tbl.Controls.Add(New Label With {.Text = "Stations and parameters (none checked = all):", .AutoSize = True}, 2, 2) : tbl.SetColumnSpan(tbl.GetControlFromPosition(2, 2), 2)
        tbl.Controls.Add(dgFields, 0, 3) : tbl.SetColumnSpan(dgFields, 2)
        Dim split As New SplitContainer With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal}
        split.Panel1.Controls.Add(lstStations)
        split.Panel2.Controls.Add(lstParameters)
        tbl.Controls.Add(split, 2, 3) : tbl.SetColumnSpan(split, 2)
        tbl.Controls.Add(New Label With {.Text = "From date:", .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, 4)
        tbl.Controls.Add(dtpMinDate, 1, 4)
        tbl.Controls.Add(New Label With {.Text = "To date:", .AutoSize = True, .Anchor = AnchorStyles.Left}, 2, 4)
        tbl.Controls.Add(dtpMaxDate, 3, 4)
        tbl.Controls.Add(chkPermanent, 0, 5) : tbl.SetColumnSpan(chkPermanent, 4)
        Dim buttons As New FlowLayoutPanel With {.FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Fill, .AutoSize = True}
        ' In right-to-left flow the first control added sits rightmost, so Cancel ends up to the
        ' right of OK.
        buttons.Controls.Add(btnCancel)
        buttons.Controls.Add(btnOK)
        tbl.Controls.Add(buttons, 0, 6) : tbl.SetColumnSpan(buttons, 4)
        Controls.Add(tbl)
    End Sub

    Private Sub frmTableMapping_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            Dim tables As New List(Of String)
            If DataSource IsNot Nothing Then
                ' a file of one dataset (no named tables) is its own table
                If DataSource.TableNames.Count = 0 Then tables.Add(IO.Path.GetFileName(DataSource.FileName)) Else tables.Add("(All)") : tables.AddRange(DataSource.TableNames)
                lstStations.Items.AddRange(DataSource.StationIDs.Cast(Of Object).ToArray)
                lstParameters.Items.AddRange(DataSource.PCodes.Cast(Of Object).ToArray)
            Else
                ExternalDB = New clsExternalData(Nothing, ConnectionName, "").GetDB()
                tables.AddRange(ExternalDB.GetTableList)
            End If
            cboTableName.Items.AddRange(tables.Cast(Of Object).ToArray)

            ' An existing mapping of this name fills the form.
            Dim map As clsTableMapping = Nothing
            ' An empty name means a new mapping, so no saved one is looked up.
            If TableConnectionName <> "" Then map = clsConnections.TableMappingInfo(ConnectionName, TableConnectionName)
            ' A saved mapping is used only if its table is still offered. Otherwise the form falls
            ' back to the default selection below.
            If map IsNot Nothing AndAlso CStr(map.TableName) <> "" AndAlso cboTableName.Items.Contains(CStr(map.TableName)) Then
                ' Setting the text fires SelectedIndexChanged, which rebuilds the grid and
                ' colSource. The saved values below must come after it, or they would be wiped.
                cboTableName.Text = CStr(map.TableName)
                chkBypassMapping.Checked = map.BypassMapping
                ' The loop is bounded by both lengths. A saved list of 15 entries sets rows 0 to
                ' 14 and leaves the rest to the name match; a list longer than 20 is cut at 20.
                For i As Integer = 0 To Math.Min(map.alFieldNames.Count, WRDBFields.Length) - 1
                    ' A value is set only if the current table offers that column. Otherwise the
                    ' row keeps its name-matched default.
                    If colSource.Items.Contains(map.alFieldNames(i)) Then dgFields(1, i).Value = map.alFieldNames(i)
                Next
                CheckItems(lstStations, map.alSelectedStations)
                CheckItems(lstParameters, map.alSelectedParameters)
                ' These sentinels are the ones btnOK_Click writes for an unchecked date, so they
                ' restore the pickers as unchecked.
                If map.MinDate <> Date.MinValue Then dtpMinDate.Value = map.MinDate : dtpMinDate.Checked = True
                If map.MaxDate <> Date.MaxValue Then dtpMaxDate.Value = map.MaxDate : dtpMaxDate.Checked = True
            ElseIf cboTableName.Items.Count > 0 Then
                ' Prefers a table named like the mapping, otherwise the first table. Setting the
                ' index fills the grid through the change handler.
                cboTableName.SelectedIndex = If(cboTableName.Items.Contains(TableConnectionName), cboTableName.Items.IndexOf(TableConnectionName), 0)
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        Finally
            ' Runs on success and on error, so the wait cursor never stays on.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Shared Sub CheckItems(lst As CheckedListBox, items As ArrayList)
        For i As Integer = 0 To lst.Items.Count - 1
            ' Clears the check on every item not in the list, and a Nothing list clears them all.
            ' Saved selections that are no longer offered are dropped.
            lst.SetItemChecked(i, items IsNot Nothing AndAlso items.Contains(lst.Items(i)))
        Next
    End Sub

    ''' <summary>
    ''' Lists the chosen table's columns and maps each WRDB field to the column of the same name, if any.
    ''' </summary>
    Private Sub cboTableName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTableName.SelectedIndexChanged
        Try
            Dim cols As New List(Of String) From {NoField}
            If DataSource IsNot Nothing Then
                ' For this data type the chosen dataset is made active before FieldNames is read.
                ' "(All)" leaves the active table unchanged.
                If DataSource.DataType = clsData.enumDataType.UDaily AndAlso cboTableName.Text <> "(All)" Then DataSource.ActiveTable = cboTableName.Text
                cols.AddRange(DataSource.FieldNames)
            ElseIf ExternalDB IsNot Nothing Then
                cols.AddRange(ExternalDB.GetColumnList(cboTableName.Text))
            End If
            ' Defaults the mapping name to the table name, but only in connection mode and only
            ' while the name is blank.
            If txtName.Text = "" AndAlso DataSource Is Nothing Then txtName.Text = cboTableName.Text
            ' Rows are removed before the combo items are replaced, so no remaining cell holds a
            ' value missing from the new list.
            dgFields.Rows.Clear()
            colSource.Items.Clear()
            ' Distinct keeps a repeated column name, or one equal to "(None)", from showing twice.
            colSource.Items.AddRange(cols.Distinct.Cast(Of Object).ToArray)
            For Each f As String In WRDBFields
                ' The match ignores case and the first match wins. A source column "station_id"
                ' maps to Station_ID.
                Dim match As String = cols.FirstOrDefault(Function(c) String.Equals(c, f, StringComparison.OrdinalIgnoreCase))
                ' Rows are added in WRDBFields order, so row i is always field i. Load and
                ' btnOK_Click both index on this.
                dgFields.Rows.Add(f, If(match, NoField))
            Next
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If txtName.Text.Trim = "" OrElse cboTableName.Text = "" Then
            MessageBox.Show("Select a source table and enter a name for this mapping.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim fields As New ArrayList
        For Each row As DataGridViewRow In dgFields.Rows
            ' An empty cell is saved as "(None)". The list keeps one entry per grid row, in
            ' WRDBFields order.
            fields.Add(If(row.Cells(1).Value, NoField).ToString)
        Next
        ' Both the full lists and the checked items are passed. An empty checked list stands for
        ' all, as the label says.
        Dim map As New clsTableMapping(txtName.Text.Trim, cboTableName.Text, chkBypassMapping.Checked, fields,
                                       New ArrayList(lstStations.Items), New ArrayList(lstStations.CheckedItems),
                                       New ArrayList(lstParameters.Items), New ArrayList(lstParameters.CheckedItems),
                                       If(dtpMinDate.Checked, dtpMinDate.Value.Date, Date.MinValue),
                                       If(dtpMaxDate.Checked, dtpMaxDate.Value.Date.AddDays(1).AddSeconds(-1), Date.MaxValue))
        ' Stored under the trimmed name, which is also the value written back to the name box.
        clsConnections.TableMappingInfo(ConnectionName, map.TableConnectionName) = map
        TableConnectionName = map.TableConnectionName
        ' Setting DialogResult closes the modal form with OK. The early exit above leaves it open.
        DialogResult = DialogResult.OK
    End Sub

End Class
