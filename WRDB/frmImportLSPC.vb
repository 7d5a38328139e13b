Imports WRDB.Controls
Imports WRDB.Data

Public Class frmImportLSPC

    'data grid editors
    Dim dgvParameters As DGVEditor
    Dim dgvStations As DGVEditor

    Private dictLSPCParameters As Dictionary(Of String, String)

    Private Sub btnConstant_Click(sender As Object, e As EventArgs) Handles btnConstant.Click
        Me.ContextMenuConstants.Show(btnConstant, 0, btnConstant.Height)
    End Sub

    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub

    Private Sub btnSelectAllSta_Click(sender As Object, e As EventArgs) Handles btnSelectAllSta.Click, btnSelectAllPCode.Click, btnSelectNoneSta.Click, btnSelectNonePCode.Click
        ' One handler serves all four buttons. The station buttons act on dgStations, and the two
        ' "All" buttons check rather than uncheck.
        Dim dg As DataGridView = IIf(sender Is btnSelectAllSta Or sender Is btnSelectNoneSta, dgStations, dgParameters)
        Dim dt As DataTable = dg.DataSource
        For Each row As DataRow In dt.Rows
            row(0) = (sender Is btnSelectAllSta Or sender Is btnSelectAllPCode)
        Next
        dt = Nothing
        ' Rows are changed in the DataTable directly, so the count label is refreshed explicitly
        ' afterward.
        UpdateLabels(dg)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' The form is closed and no data is returned. The result is set to Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkFilter_CheckedChanged(sender As Object, e As EventArgs) Handles _
    chkFilter.CheckedChanged, txtThreshDev.TextChanged

        'enable or disable data filtering controls
        txtThreshDev.Enabled = chkFilter.Checked
        ' Also wired to txtThreshDev.TextChanged so the summary tracks the threshold as it is
        ' typed.
        lblFiltering.Text = String.Format("Filtering: {0}", IIf(chkFilter.Checked, String.Format("{0}% threshold", txtThreshDev.Text), "Off"))
    End Sub

    ''' <summary>
    ''' ToolTipText carries either a numeric factor or a code such as C2F or F2C, and it is written
    ''' into the current cell as the multiplier.
    ''' </summary>
    Private Sub ContextMenuConstants_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles _
    mnuMetricToEnglish.DropDownItemClicked, mnuEnglishToMetric.DropDownItemClicked, mnuOther.DropDownItemClicked

        ' Put the conversion factor in the current cell.
        Me.dgParameters.CurrentCell.Value = e.ClickedItem.ToolTipText
    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked

        'select or deselect all items in datagrid
        Dim dt As DataTable = CType(CType(sender, ContextMenuStrip).SourceControl, DataGridView).DataSource
        For Each Row As DataRow In dt.Rows
            Row(0) = e.ClickedItem Is CheckAllToolStripMenuItem
        Next
        dt = Nothing
        UpdateLabels(CType(CType(sender, ContextMenuStrip).SourceControl, DataGridView))
    End Sub

    Private Sub dgParameters_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgParameters.CellEndEdit
        Dim dg As DataGridView = sender
        ' Column 2 is Multiplier. An empty cell resets to "1.0", and a non-numeric entry is
        ' treated as a code such as C2F and upper-cased. At the edit's end the value is stored (Mono validates the cell
        ' before it stores it, and stores an emptied cell as "" rather than DBNull).
        If e.ColumnIndex = 2 Then
            Dim cell As DataGridViewCell = dg.Item(e.ColumnIndex, e.RowIndex)
            If Not IsDBNull(cell.Value) AndAlso cell.Value <> "" Then
                If Not IsNumeric(cell.Value) Then
                    cell.Value = cell.Value.ToUpper
                End If
            Else
                cell.Value = "1.0"
            End If
            cell = Nothing
        End If
        dg = Nothing
    End Sub

    Private Sub dgParameters_SelectionChanged(sender As Object, e As EventArgs) Handles dgParameters.SelectionChanged
        btnConstant.Visible = False
        With dgParameters
            If .SelectedCells.Count = 1 Then
                ' Column 1 holds the keys of dictLSPCParameters, so every row's name is found.
                lblParameterInfo.Text = "LSPC Description: " & Proper(dictLSPCParameters(.Item(1, .SelectedCells(0).RowIndex).Value))
                ' The constants button appears only when the single selected cell is a Multiplier
                ' cell.
                If .CurrentCell.ColumnIndex = 2 Then
                    btnConstant.Visible = True
                End If
            Else
                lblParameterInfo.Text = ""
            End If
        End With
    End Sub

    Private Sub dg_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgStations.CellValueChanged, dgParameters.CellValueChanged
        Dim dg As DataGridView = CType(sender, DataGridView)
        If e.ColumnIndex = 0 Then
            Call UpdateLabels(CType(sender, DataGridView))
        ElseIf e.ColumnIndex = 3 Then
            Dim cell As DataGridViewCell = dg.Item(e.ColumnIndex, e.RowIndex)
            If Not IsDBNull(cell.Value) Then
                ' Stations are cut to 25 characters and parameters to 10. The value is assigned only
                ' when it changes, since each assignment raises this handler again.
                Dim s As String = Strings.Left(cell.Value.ToUpper(), IIf(sender Is dgStations, 25, 10))
                If s <> cell.Value Then cell.Value = s
            End If
            cell = Nothing
        End If
        dg = Nothing
    End Sub

    ''' <summary>
    ''' Committing on every dirty change makes a checkbox click raise CellValueChanged at once, so
    ''' the count labels update without leaving the cell.
    ''' </summary>
    Private Sub dg_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgStations.CurrentCellDirtyStateChanged, dgParameters.CurrentCellDirtyStateChanged
        Dim dg As DataGridView = CType(sender, DataGridView)
        If dg.IsCurrentCellDirty Then
            dg.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
        dg = Nothing
    End Sub

    Private Sub dtStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtStart.ValueChanged, dtEnd.ValueChanged

        'when dates change, update label
        ' ReSharper disable once LocalizableElement
        lblDates.Text = $"Date Range: {dtStart.Value:d} to {dtEnd.Value:d}"
    End Sub

    ''' <summary>
    ''' Runs on both OK and Cancel, so grid edits, dates and filter settings persist even when the
    ''' import is cancelled.
    ''' </summary>
    Private Sub frmImportLSPC_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Save selected import data to registry
        For i = 1 To 2
            Dim dg As DataGridView = Choose(i, dgStations, dgParameters)
            For Each row As DataRow In dg.DataSource.Rows
                ' Settings are keyed by item name, not row position, so they follow an item when
                ' the list order changes.
                Dim strGroup As String = Choose(i, "Stations\", "Parameters\") & row(1)
                SaveSetting("WRDB6", Me.Name, strGroup & "\Checked", row(0))
                SaveSetting("WRDB6", Me.Name, strGroup & "\Mult", row(2))
                SaveSetting("WRDB6", Me.Name, strGroup & "\Convert", row(3).ToString)
            Next
            UpdateLabels(dg)
        Next
        ' The date is written in the invariant culture's format, not the user's locale format.
        SaveSetting("WRDB6", Me.Name, "StartDate", dtStart.Value.ToString(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat))
        SaveSetting("WRDB6", Me.Name, "EndDate", dtEnd.Value.ToString(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat))
        ' Filter settings live under "ImportFilter" rather than this form's name.
        SaveSetting("WRDB6", "ImportFilter", "FilterChecked", chkFilter.Checked)
        SaveSetting("WRDB6", "ImportFilter", "ThreshDev", txtThreshDev.Text)

    End Sub

    ''' <summary>
    ''' Reads dg.DataSource rows, so Initialize must have bound both grids before the form loads.
    ''' </summary>
    Private Sub frmImportLSPC_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'restore settings from previous import ops from registry
        For i = 1 To 2
            Dim dg As DataGridView = Choose(i, dgStations, dgParameters)
            For Each row As DataRow In dg.DataSource.Rows
                Dim strGroup As String = Choose(i, "Stations\", "Parameters\") & row(1)
                Dim strConvert As String = GetSetting("WRDB6", Me.Name, strGroup & "\Convert", "")
                Dim strMult As String = GetSetting("WRDB6", Me.Name, strGroup & "\Mult", "1.0")
                ' Only items with a saved Convert To value are restored; items never saved keep
                ' the defaults from Initialize (checked, multiplier 1, own name).
                If strConvert <> "" Then
                    row(0) = GetSetting("WRDB6", Me.Name, strGroup & "\Checked", False)
                    ' Any numeric spelling of one, such as "1" or "1.00", is shown as "1.0"; other
                    ' values, including codes like C2F, are kept as saved.
                    row(2) = IIf(IsNumeric(strMult) = True AndAlso CDbl(strMult) = 1.0, "1.0", strMult)
                    row(3) = strConvert.ToUpper
                End If
            Next
            Call UpdateLabels(dg)
        Next

        dtStart.Format = DateTimePickerFormat.Custom
        dtStart.CustomFormat = modCommon.MyDateFormat
        dtEnd.Format = DateTimePickerFormat.Custom
        dtEnd.CustomFormat = modCommon.MyDateFormat
        ' With nothing saved, the range covers the whole picker range, the same as lnkSelectAll; a saved date outside
        ' it (another file's) gives way to the range's end.
        Dim SavedStart As Date = GetSetting("WRDB6", Me.Name, "StartDate", modCommon.MyCDate(dtStart.MinDate))
        Dim SavedEnd As Date = GetSetting("WRDB6", Me.Name, "EndDate", modCommon.MyCDate(dtEnd.MaxDate))
        dtStart.Value = If(SavedStart < dtStart.MinDate OrElse SavedStart > dtStart.MaxDate, dtStart.MinDate, SavedStart)
        dtEnd.Value = If(SavedEnd < dtEnd.MinDate OrElse SavedEnd > dtEnd.MaxDate, dtEnd.MaxDate, SavedEnd)

        'restore filter settings
        chkFilter.Checked = CBool(GetSetting("WRDB6", "ImportFilter", "FilterChecked", False))
        ' The default threshold is 10 percent.
        txtThreshDev.Text = GetSetting("WRDB6", "ImportFilter", "ThreshDev", "10")

        'adjust for high DPI settings
        AdjustControlImagesDpiScale(Me)
    End Sub

    ''' <summary>
    ''' Initializes the data grids that display the selectable stations and parameters from the LSPC file
    ''' </summary>
    ''' <param name="lstStations">List of station names</param>
    ''' <param name="dictParameters">Key: LSPC abbreviated parameter name, Value: Description</param>
    Friend Sub Initialize(lstStations As List(Of String), dictParameters As Dictionary(Of String, String))

        'assign dictionary to class variable
        dictLSPCParameters = dictParameters

        'create data tables that will be datasources for the datagrids that
        'allow the user to select the stations and parameters for import and
        'specify multipliers and conversion units
        Dim dtStations As New DataTable
        Dim dtParameters As New DataTable

        'populate datatables
        For i = 1 To 2
            Dim dt As DataTable = Choose(i, dtStations, dtParameters)

            'get collections we will bind to the datagrids
            Dim lstNames As List(Of String) = Nothing
            If i = 1 Then
                lstNames = lstStations
            Else
                lstNames = New List(Of String)
                For Each key As String In dictParameters.Keys
                    lstNames.Add(key)
                Next
            End If
            Dim dg As DataGridView = Choose(i, dgStations, dgParameters)

            'define datatables
            With dt
                .Columns.Add("Import", GetType(Boolean))
                ' Column order is fixed: 0 Import, 1 Name, 2 Multiplier, 3 Convert To. Every
                ' handler here indexes by these positions.
                .Columns.Add(Choose(i, "Station", "Parameter") & " Name", GetType(String))
                .Columns.Add("Multiplier", GetType(String))
                .Columns.Add("Convert To", GetType(String))

                'populate rows
                For Each sItem As String In lstNames
                    ' Each item starts checked, with multiplier 1 and Convert To equal to its own
                    ' name, so untouched items import under their source name.
                    .Rows.Add(True, sItem, 1.0, sItem)
                Next
            End With

            'bind datagrids to corresponding datatables
            With dg
                .DataSource = dt
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False

                'format columns in datagrid
                For col = 1 To 4
                    With .Columns(col - 1)
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        .AutoSizeMode = Choose(col, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.Fill)

                        'set readonly status
                        .ReadOnly = Choose(col, False, True, False, False)

                        'set column font colors
                        .DefaultCellStyle.ForeColor = Choose(col, Color.Black, Color.Gray, Color.Black, Color.Black)

                        'set column header properties
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        .HeaderCell.Style.WrapMode = DataGridViewTriState.True

                        'set right-alignment for numbers (multipliers)
                        If col = 3 Then .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    End With

                    'adjust width for station names
                    .AutoResizeColumn(1, DataGridViewAutoSizeColumnMode.ColumnHeader)
                Next

            End With

            'hide multiplier column for stations
            dgStations.Columns(2).Visible = False

            'update labels
            UpdateLabels(Choose(i, dgStations, dgParameters))
        Next

        'enable cell editing fixes
        dgvStations = New DGVEditor(dgStations)
        dgvParameters = New DGVEditor(dgParameters)
    End Sub

    Private Sub lnkSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        dtStart.Value = dtStart.MinDate
        dtEnd.Value = dtEnd.MaxDate
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The form is closed and data is returned. The result is set to OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Function SelectedItems(Stations As Boolean) As Dictionary(Of String, String)
        Dim dictSelectedItems As New Dictionary(Of String, String)
        Dim dt As DataTable = IIf(Stations, dgStations.DataSource, dgParameters.DataSource)
        For Each row As DataRow In dt.Rows
            ' For parameters the value is "ConvertTo<tab>Multiplier", e.g. "FLOW" & vbTab &
            ' "35.3145"; for stations it is only ConvertTo. Add throws if two checked rows share a
            ' name. With nothing checked the dictionary is empty.
            If CBool(row(0)) Then dictSelectedItems.Add(CStr(row(1)), CStr(row(3) & IIf(Stations, "", vbTab & row(2))))
        Next
        Return dictSelectedItems
    End Function

    Friend Function SelectedParameters() As Dictionary(Of String, String)
        Return SelectedItems(False)
    End Function

    Friend Function SelectedStations() As Dictionary(Of String, String)
        Return SelectedItems(True)
    End Function

    Private Sub UpdateLabels(ByVal dg As DataGridView)
        'counts the number of stations or parameters that are checked and updates the corresponding label
        With dg
            Dim checkcount As Integer = 0
            For row = 0 To .RowCount - 1
                If CBool(.Item(0, row).Value) = True Then checkcount += 1
            Next
            If dg Is dgStations Then lblNumStations.Text = "Stations Selected: " & CStr(checkcount) _
            Else lblNumPCodes.Text = "Parameters Selected: " & CStr(checkcount)
        End With

    End Sub

End Class
