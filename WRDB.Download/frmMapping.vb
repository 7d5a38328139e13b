' Lets the user map downloaded station and parameter codes onto the project's own station IDs and
' PCodes, and pick a date range. InitializeAsync builds two six-column tables from tab-separated
' records: Import flag, code, name, units, Convert To and Multiplier. It binds them to dgStations
' and dgParameters and turns column 4 of each into a DGVEditor pick list. Load, Save, select
' buttons and cell edits all read and fill that Convert To column. OK writes at most 20 qualifying
' rows per grid to project settings and the dates to the registry, and callers then read the
' result through SelectedStations and SelectedParameters.
Option Compare Text

Imports System.IO
Imports System.Text
Imports WRDB.Controls
Imports WRDB.Data


Public Class frmMapping
    ''' <summary>
    ''' Application key shared by the window-position calls and by SaveSetting for the start and end
    ''' dates.
    ''' </summary>
    Const REGAPP = "WRDB6"

    ''' <summary>
    ''' Set only in InitializeAsync and Nothing before it. CellValueChanged uses them to rebuild the
    ''' pick list after a new ID is created.
    ''' </summary>
    Dim dgvStations As DGVEditor
    Dim dgvParameters As DGVEditor


    ''' <summary>
    ''' Kept by the constructor and only turned into grid rows when the form loads.
    ''' </summary>
    Private _lstParameters As List(Of String)
    Private _lstStations As List(Of String)
    Private _Project As clsProject

    ''' <summary>
    ''' Only the references are stored here; the grids are not built until frm_Load awaits
    ''' InitializeAsync.
    ''' </summary>
    Public Sub New(lstStations As List(Of String), lstParameters As List(Of String), ByRef Project As clsProject)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _lstStations = lstStations
        _lstParameters = lstParameters
        _Project = Project
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.import_download)
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoadPCode.Click, btnLoadSta.Click
        Dim dlgLoad As New OpenFileDialog
        With dlgLoad
            .AddExtension = True
            .CheckFileExists = True
            .DefaultExt = ".txt"
            ' IIf evaluates both branches; only the chosen string is used as the default file
            ' name.
            .FileName = IIf(sender Is btnLoadSta, "StationMap.txt", "PCodeMap.txt")
            .Filter = "Text files|*.txt|All files|*.*"
            .InitialDirectory = ApplicationSettings.WorkspacePath
            .Multiselect = False
            .Title = "Load Mapping File"
            If .ShowDialog = DialogResult.OK Then
                Dim sr As New StreamReader(.FileName, Encoding.UTF8)

                Dim dg As DataGridView = IIf(sender Is btnLoadSta, dgStations, dgParameters)
                ' Maximum ID length. For schema 2 or later it is 60 for stations and 25 for
                ' parameters; for older schemas it is 25 for parameters and 10 for stations. For
                ' example, schema 1 with the station grid gives IIf(dg Is dgParameters, 25, 10) =
                ' 10.
                Dim IDLength As Integer = IIf(_Project.SchemaVersion >= 2, IIf(dg Is dgStations, 60, 25), IIf(dg Is dgParameters, 25, 10))

                ' Column 4 is the Convert To pick list. Its current items are copied so that
                ' loaded IDs not yet offered can be appended before the items are replaced.
                Dim combo As DataGridViewComboBoxColumn = CType(dg.Columns.Item(4), DataGridViewComboBoxColumn)
                Dim lstPickList As New List(Of String)
                For Each item As String In combo.Items
                    lstPickList.Add(item)
                Next

                If sender Is btnLoadSta Then
                    Dim PCodeMap As New Dictionary(Of String, String)

                    While Not sr.EndOfStream
                        ' Each line is uppercased and split on tabs with empty fields dropped, and
                        ' only lines with exactly two fields count. For duplicate codes the first
                        ' line wins, and the ID is cut to IDLength. For example, "abc<tab>sta_1"
                        ' maps "ABC" to "STA_1".
                        Dim aline As String() = sr.ReadLine.ToUpper.Split({ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                        If aline.Length = 2 AndAlso Not PCodeMap.ContainsKey(aline(0)) Then PCodeMap.Add(aline(0), Strings.Left(aline(1), IDLength))
                    End While

                    ' Codes are matched case-insensitively through the uppercased key. Matching
                    ' rows are checked and given the mapped ID; rows absent from the file keep
                    ' their current values.
                    For Each dr As DataRow In dg.DataSource.Rows
                        If PCodeMap.ContainsKey(dr(1).ToString.ToUpper) Then
                            dr(0) = True
                            dr(4) = PCodeMap.Item(dr(1).ToString.ToUpper)
                            If Not lstPickList.Contains(dr(4)) Then
                                lstPickList.Add(dr(4))
                            End If
                        End If
                    Next

                Else
                    Dim PCodeMap As New Dictionary(Of String, Tuple(Of String, Double))

                    While Not sr.EndOfStream
                        Dim aline As String() = sr.ReadLine.ToUpper.Split({ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                        ' Parameter lines need exactly three fields. Val reads the leading number
                        ' of the multiplier, so "2.5x" gives 2.5 and a non-numeric field gives 0.
                        If aline.Length = 3 AndAlso Not PCodeMap.ContainsKey(aline(0)) Then PCodeMap.Add(aline(0), Tuple.Create(Of String, Double)(Strings.Left(aline(1), IDLength), Val(aline(2))))
                    End While

                    For Each dr As DataRow In dg.DataSource.Rows
                        If PCodeMap.ContainsKey(dr(1).ToString.ToUpper) Then
                            dr(0) = True
                            dr(4) = PCodeMap.Item(dr(1).ToString.ToUpper).Item1
                            If Not lstPickList.Contains(dr(4)) Then
                                lstPickList.Add(dr(4))
                            End If
                            dr(5) = PCodeMap.Item(dr(1).ToString.ToUpper).Item2
                        End If
                    Next
                End If

                sr.Close()
                sr.Dispose()

                ' The combo cells only accept values present in Items, so the grown list must be
                ' installed before the grid shows the new IDs.
                combo.Items.Clear()
                combo.Items.AddRange(lstPickList.ToArray)

                ' Re-sorts by code and recounts checked rows for the label.
                dg.Sort(dg.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)
                UpdateLabels(dg)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Every row is written, checked or not, as code and Convert To, plus the multiplier for
    ''' parameters. This is the tab layout btnLoad_Click reads back.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSaveSta.Click, btnSavePCode.Click
        Dim dlgSave As New SaveFileDialog
        With dlgSave
            .AddExtension = True
            .CheckFileExists = False
            .DefaultExt = ".txt"
            .FileName = IIf(sender Is btnSaveSta, "StationMap.txt", "PCodeMap.txt")
            .Filter = "Text files|*.txt|All files|*.*"
            .InitialDirectory = ApplicationSettings.WorkspacePath
            .Title = "Save Mapping File"
            If .ShowDialog() = DialogResult.OK Then
                ' StreamWriter's default UTF-8 matches the encoding btnLoad_Click reads with.
                Dim sw As New StreamWriter(.FileName)
                Dim dg As DataGridView = IIf(sender Is btnSaveSta, dgStations, dgParameters)

                For Each dr As DataRow In dg.DataSource.Rows
                    If sender Is btnSaveSta Then
                        sw.WriteLine(dr(1) & vbTab & dr(4))
                    Else
                        sw.WriteLine(dr(1) & vbTab & dr(4) & vbTab & dr(5))
                    End If
                Next

                sw.Close()
                sw.Dispose()
            End If
        End With
    End Sub

    ''' <summary>
    ''' All four select buttons share btnSelect_Click, which works out the grid and the direction
    ''' from the button itself.
    ''' </summary>
    Private Sub btnSelectAllSta_Click(sender As Object, e As EventArgs) Handles _
        btnSelectAllPCode.Click, btnSelectAllSta.Click, btnSelectNonePCode.Click, btnSelectNoneSta.Click

        btnSelect_Click(CType(sender, Button))
    End Sub

    Private Sub btnSelect_Click(sender As Button)
        Try
            Dim dg As DataGridView = IIf(sender Is btnSelectAllSta Or sender Is btnSelectNoneSta, dgStations, dgParameters)
            ' True for the two Select All buttons and false for the Select None pair.
            Dim bSelect As Boolean = (sender Is btnSelectAllSta Or sender Is btnSelectAllPCode)
            Dim dt As DataTable = dg.DataSource
            Dim IDLength As Integer = IIf(_Project.SchemaVersion >= 2, IIf(dg Is dgStations, 60, 25), IIf(dg Is dgParameters, 25, 10))

            Dim combo As DataGridViewComboBoxColumn = CType(dg.Columns.Item(4), DataGridViewComboBoxColumn)
            Dim lstPickList As New List(Of String)
            For Each item As String In combo.Items
                lstPickList.Add(item)
            Next

            For Each dr As DataRow In dt.Rows
                dr(0) = bSelect
                ' Select All fills only empty Convert To cells, leaving existing mappings alone.
                ' Select None unchecks every row and blanks its Convert To.
                If bSelect AndAlso TestNull(dr(4), "") = "" Then
                    ' The default ID is built from the code: uppercased, trimmed, "_WQX" removed,
                    ' ", " and "; " turned into "_", then truncated. For example, "abc_wqx, 12"
                    ' becomes "ABC, 12" and then "ABC_12". Uppercasing first lets the
                    ' case-sensitive Replace find "_WQX".
                    Dim value As String = Strings.Left(dr(1).ToUpper.Trim.Replace("_WQX", "").Replace(", ", "_").Replace("; ", "_"), IDLength)
                    dr(4) = value
                    If Not lstPickList.Contains(value) Then lstPickList.Add(value)
                End If
                If Not bSelect Then dr(4) = ""
            Next

            combo.Items.Clear()
            combo.Items.AddRange(lstPickList.ToArray)
            dt = Nothing

            ' The table was changed directly, so the grid is repainted before the label is
            ' recounted.
            dg.Refresh()
            UpdateLabels(dg)

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Try
            ' The grid comes from the menu's SourceControl. Check All ticks every row and any
            ' other item clears them all, without touching Convert To as btnSelect_Click does.
            Dim dt As DataTable = CType(CType(sender, ContextMenuStrip).SourceControl, DataGridView).DataSource
            For Each dr As DataRow In dt.Rows
                dr(0) = (e.ClickedItem Is CheckAllToolStripMenuItem)
            Next
            dt = Nothing
            UpdateLabels(CType(CType(sender, ContextMenuStrip).SourceControl, DataGridView))
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub dgParameters_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) _
        Handles dgParameters.CellValueChanged, dgStations.CellValueChanged
        Try
            ' Header cells report row -1 and carry no data.
            If e.RowIndex < 0 Then Exit Sub
            Dim dgStaMap As DataGridView = sender
            With dgStaMap
                Dim IDLength As Integer = IIf(_Project.SchemaVersion >= 2, IIf(dgStaMap Is dgStations, 60, 25), IIf(dgStaMap Is dgParameters, 25, 10))
                Dim combo As DataGridViewComboBoxColumn = CType(.Columns.Item(4), DataGridViewComboBoxColumn)

                ' Ticking a row with an empty Convert To fills in a default ID. This is like
                ' btnSelect_Click, but it also turns ":" into a space and strips one trailing "_",
                ' so "ab, cd_" becomes "AB_CD". Setting column 4 here raises this handler again
                ' for column 4.
                If e.ColumnIndex = 0 Then
                    UpdateLabels(sender)
                    If TestNull(.Item(0, e.RowIndex).Value, "False") = True AndAlso TestNull(.Item(4, e.RowIndex).Value, "") = "" Then
                        Dim value As String = Strings.Left(.Item(1, e.RowIndex).Value.ToUpper.Trim.Replace("_WQX", "").Replace(":", " ").Replace(", ", "_").Replace("; ", "_"), IDLength)
                        If value.EndsWith("_") Then value = value.Substring(0, value.Length - 1)
                        combo.Items.Add(value)
                        .Item(4, e.RowIndex).Value = value
                    End If
                ElseIf e.ColumnIndex = 4 Then
                    ' Picking the "(Create New)" entry, which InitializeAsync added through
                    ' FillPickListAsync, prompts for a new ID. The suggestion is the uppercased
                    ' code cut to IDLength.
                    If TestNull(.Item(e.ColumnIndex, e.RowIndex).Value, "").startswith("(Create") Then
                        Dim OldID As String = .Item(1, e.RowIndex).Value
                        Dim TableName As String = IIf(sender Is dgStations, "Stations", "PCodes")
                        Dim LookUpField As String = IIf(sender Is dgStations, "Station_ID", "PCode")
                        Dim NameField As String = IIf(sender Is dgStations, "Station_Name", "Anal_Name")
                        Dim dgv As DGVEditor = IIf(sender Is dgStations, dgvStations, dgvParameters)

                        Dim newID As String = InputBox($"Enter the new {LookUpField.Replace("_", " ")} you wish to add (later you can edit the Support table to add the name and other fields):",
                            $"Create New {LookUpField}", OldID.ToUpper.Substring(0, Math.Min(OldID.Length, IDLength))).ToUpper.Trim

                        ' An empty answer, as from Cancel, falls back to the second pick-list
                        ' entry when there is more than one. Otherwise the cell keeps the "(Create
                        ' New)" text.
                        If newID = "" Then
                            If combo.Items.Count > 1 Then
                                .Item(e.ColumnIndex, e.RowIndex).Value = combo.Items.Item(1)
                            End If
                        ElseIf newID.Length > IDLength Then
                            WarningMsg($"The PCode must be no more than {IDLength} characters.", "", Nothing, False, "WRDB Warning")
                        ElseIf _Project.DB.GetRecordList(TableName, LookUpField, "").Contains(newID) Then
                            WarningMsg("The PCode you entered already exists.", "", Nothing, False, "WRDB Warning")
                        Else
                            ' The new ID is appended to a copy of the items and reinstalled
                            ' through the DGVEditor, so the cell accepts it as a value.
                            Dim lstPickList As New List(Of String)
                            For Each item As String In combo.Items
                                lstPickList.Add(item)
                            Next
                            If Not lstPickList.Contains(newID) Then lstPickList.Add(newID)
                            dgv.SetColumnFormat(DGVEditor.enumColumnTypes.PickList, e.ColumnIndex, lstPickList)

                            ' Assigning the value re-enters this handler for column 4. The new ID
                            ' does not start with "(Create", so only the Import sync below runs.
                            .Item(e.ColumnIndex, e.RowIndex).Value = newID
                        End If
                    End If
                    ' The Import box follows Convert To: any non-empty value checks the row, and a
                    ' blank one unchecks it.
                    .Item(0, e.RowIndex).Value = Not String.IsNullOrEmpty(TestNull(.Item(4, e.RowIndex).Value, ""))
                End If
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub dgParameters_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) _
        Handles dgParameters.EditingControlShowing, dgStations.EditingControlShowing
        ' (Mono's combo editor leaves the cell clean when an item is picked, so CurrentCellDirtyStateChanged
        ' never commits it: the pick commits it here, and CellValueChanged comes at once)
        If TypeOf e.Control Is ComboBox Then
            ' Removing first means an editing control reused across edits never has the handler
            ' attached twice. RemoveHandler does nothing when the handler is not attached.
            RemoveHandler CType(e.Control, ComboBox).SelectionChangeCommitted, AddressOf Combo_SelectionChangeCommitted
            AddHandler CType(e.Control, ComboBox).SelectionChangeCommitted, AddressOf Combo_SelectionChangeCommitted
        End If
    End Sub

    Private Sub Combo_SelectionChangeCommitted(sender As Object, e As EventArgs)
        ' Commits the grid that owns this editor, so CellValueChanged runs for the picked item.
        CType(sender, IDataGridViewEditingControl).EditingControlDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub dgParameters_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) _
        Handles dgParameters.CurrentCellDirtyStateChanged, dgStations.CurrentCellDirtyStateChanged
        With CType(sender, DataGridView)
            ' Column 2 is the read-only name. Other columns commit as soon as they are dirty, so a
            ' check-box click raises CellValueChanged right away instead of when the cell is left.
            If .CurrentCell.ColumnIndex = 2 Then
                .EndEdit()
            Else
                If .IsCurrentCellDirty Then
                    .CommitEdit(DataGridViewDataErrorContexts.Commit)
                End If
            End If
        End With
    End Sub

    Private Sub dtStart_ValueChanged(sender As Object, e As EventArgs) Handles dtEnd.ValueChanged, dtStart.ValueChanged
        ' Both dates use the "d" short-date format.
        lblDates.Text = $"Date Range: {dtStart.Value:d} to {dtEnd.Value:d}"
    End Sub

    Private Sub frm_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            SaveWindowPos(REGAPP, Me)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Async Sub frm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The saved window position is restored before the grids are built.
        GetWindowPos(REGAPP, Me, ApplicationSettings.SingleScreen)

        dtStart.Format = DateTimePickerFormat.Custom
        dtStart.CustomFormat = MyDateFormat
        dtEnd.Format = DateTimePickerFormat.Custom
        dtEnd.CustomFormat = MyDateFormat

        ' Select All runs only after both grids are bound, because btnSelect_Click reads their
        ' DataSource and the column 4 combo. It checks every row and fills the empty Convert To
        ' cells.
        If Await InitializeAsync(_lstStations, _lstParameters) Then
            btnSelect_Click(btnSelectAllSta)
            btnSelect_Click(btnSelectAllPCode)
        End If

        AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub lnkSelectAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        ' Spreads the range over the full span the pickers allow.
        dtStart.Value = dtStart.MinDate
        dtEnd.Value = dtEnd.MaxDate
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim Settings As New clsProjectSettings(_Project)
        ' Choose is 1-based: index 1 is the station grid and index 2 the parameter grid.
        For Index As Integer = 1 To 2
            Dim dg As DataGridView = Choose(Index, dgStations, dgParameters)
            Dim value As Integer = 0
            For Each dr As DataRow In dg.DataSource.Rows
                ' A row counts when it is checked with a non-null Convert To, or for every row
                ' when column 4 is hidden. Or here does not short-circuit, so both sides are
                ' evaluated. The 21st counted row ends the loop, which caps each grid at 20 saved
                ' rows.
                If (dr(0) AndAlso Not IsDBNull(dr(4))) Or Not dg.Columns.Item(4).Visible Then
                    value += 1
                    If value > 20 Then Exit For
                    ' Keys look like DownloadMapping\Stations\<code>\Checked. Parameters also get
                    ' a Mult key holding the multiplier.
                    Dim SectionName As String = "DownloadMapping\" &
                        Choose(Index, "Stations\", "Parameters\") & dr(1)
                    Settings.SetKey(SectionName & "\Checked", dr(0).ToString)
                    Settings.SetKey(SectionName & "\Convert", _Project.GetPickList(dr(4)))
                    If Index = 2 Then Settings.SetKey(SectionName & "\Mult", dr(5).ToString)
                End If
            Next
            UpdateLabels(dg)
        Next
        ' Saved once, after both grids have been written.
        Settings.Save()

        ' The dates go to the registry under this form's Name, separate from the project settings.
        SaveSetting(REGAPP, Name, "StartDate", dtStart.Value)
        SaveSetting(REGAPP, Name, "EndDate", dtEnd.Value)

        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Maps each checked parameter code with a non-null Convert To to its GetPickList result and
    ''' the multiplier as text. A null multiplier becomes "1", and for duplicate codes the first row
    ''' wins.
    ''' </summary>
    Friend Function SelectedParameters() As Dictionary(Of String, String())
        Dim dictParameters As New Dictionary(Of String, String())
        Dim dt As DataTable = dgParameters.DataSource
        For Each dr As DataRow In dt.Rows
            Dim aParameter(1) As String
            aParameter(0) = _Project.GetPickList(TestNull(dr(4), ""))
            ' Assigned into a String, so a Single 2.5 is stored as "2.5".
            aParameter(1) = TestNull(dr(5), 1.0)
            If dr(0) And Not IsDBNull(dr(4)) And Not dictParameters.ContainsKey(dr(1)) Then
                dictParameters.Add(dr(1), aParameter)
            End If
        Next
        Return dictParameters
    End Function

    ''' <summary>
    ''' Maps each checked station code with a non-null Convert To to its GetPickList result; for
    ''' duplicate codes the first row wins. The blank string written by Select None is not DBNull,
    ''' but that button also unchecks the row.
    ''' </summary>
    Friend Function SelectedStations() As Dictionary(Of String, String)
        Dim dictStations As New Dictionary(Of String, String)
        Dim dt As DataTable = dgStations.DataSource
        For Each dr As DataRow In dt.Rows
            If dr(0) And Not IsDBNull(dr(4)) And Not dictStations.ContainsKey(dr(1)) Then dictStations.Add(dr(1), _Project.GetPickList(dr(4)))
        Next
        Return dictStations
    End Function

    ''' <summary>
    ''' Counts through the grid's cells rather than the table, so it reflects what the grid
    ''' currently holds in column 0.
    ''' </summary>
    Private Sub UpdateLabels(dg As DataGridView)
        With dg
            Dim hits As Integer = 0
            For i As Integer = 0 To .RowCount - 1
                If CBool(.Item(0, i).Value) Then hits += 1
            Next
            If dg Is dgStations Then
                lblNumStations.Text = "Stations Selected: " & hits
            Else
                lblNumPCodes.Text = "Parameters Selected: " & hits
            End If

        End With
    End Sub

    ''' <summary>
    ''' Initialize the form
    ''' </summary>
    ''' <param name="lstStations"></param>
    ''' <param name="lstParameters"></param>
    ''' <returns>True if successful</returns>
    Friend Async Function InitializeAsync(lstStations As List(Of String), lstParameters As List(Of String)) As Task(Of Boolean)
        ' Any failure is reported and returns False, and frm_Load then skips the automatic Select
        ' All.
        Try
            Dim dtStations As New DataTable
            Dim dtParameters As New DataTable
            Dim Settings As New clsProjectSettings(_Project)

            For Index As Integer = 1 To 2
                Dim dt As DataTable = Choose(Index, dtStations, dtParameters)
                Dim RecList As List(Of String) = Choose(Index, lstStations, lstParameters)
                Dim lstPickList As New List(Of String)
                ' Loads the existing IDs and names from the Stations or PCodes table, plus the
                ' "(Create New)" entry that CellValueChanged watches for.
                Await _Project.FillPickListAsync(lstPickList, "",
                        Choose(Index, "Stations", "PCodes"),
                        Choose(Index, "Station_ID", "PCode"),
                        Choose(Index, "Station_Name", "Anal_Name"), "(Create New)", Nothing, "", False)

                Dim dg As DataGridView = Choose(Index, dgStations, dgParameters)
                With dt
                    ' The column order is fixed, and every handler uses these indexes: 0 Import, 1
                    ' code, 2 name, 3 units, 4 Convert To, 5 Multiplier.
                    .Columns.Add("Import", GetType(Boolean))
                    .Columns.Add(Choose(Index, "Station", "Parameter") & " Code", GetType(String))
                    .Columns.Add(Choose(Index, "Station", "Parameter") & " Name", GetType(String))
                    .Columns.Add("Units", GetType(String))
                    .Columns.Add("Convert To", GetType(String))
                    .Columns.Add("Multiplier", GetType(Single))

                    For Each rec As String In RecList
                        ' Station records are "code<tab>name" and parameter records add units.
                        ' Names are cut to 60 characters. Parameters start with an empty Convert
                        ' To and a multiplier of 1, while stations leave both DBNull. A record
                        ' with too few fields throws and ends initialization with False.
                        Dim aRecord() As String = rec.Split({vbTab}, StringSplitOptions.None)
                        If Index = 1 Then
                            .Rows.Add(True, aRecord(0), Strings.Left(aRecord(1), 60))
                        Else
                            .Rows.Add(True, aRecord(0), Strings.Left(aRecord(1), 60), aRecord(2), "", 1.0)
                        End If
                    Next

                End With

                With dg
                    ' (Mono binds a grid again, with new columns, when its handle is made: the hidden tab's grid gets it first)
                    Dim GridHandle As IntPtr = .Handle
                    .DataSource = dt
                    .AllowUserToAddRows = False
                    .AllowUserToDeleteRows = False
                    .AllowUserToOrderColumns = False
                    .AllowUserToResizeColumns = False
                    .AllowUserToResizeRows = False

                    ' Col runs 1 to 6 against column Col-1. Col 5, Convert To, takes the spare
                    ' width; the check box is centred and the multiplier right-aligned. Code, name
                    ' and units are read-only and shown in gray.
                    For Col As Integer = 1 To 6
                        Dim dgvc As DataGridViewColumn = .Columns.Item(Col - 1)
                        dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.False
                        If Col = 5 Then
                            dgvc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        Else
                            dgvc.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                        End If

                        Select Case Col
                            Case 1
                                dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            Case 6
                                dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            Case Else
                                dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        End Select

                        Select Case Col
                            Case 2 To 4
                                dgvc.ReadOnly = True
                                dgvc.DefaultCellStyle.ForeColor = Drawing.Color.Gray
                            Case Else
                                dgvc.ReadOnly = False
                                dgvc.DefaultCellStyle.ForeColor = Drawing.Color.Black
                        End Select

                    Next
                End With

                Dim dgve As DGVEditor = Choose(Index, dgvStations, dgvParameters)

                ' The editor turns column 4 into the combo column that other handlers cast to
                ' DataGridViewComboBoxColumn. It is kept in the field matching the grid.
                dgve = New DGVEditor(dg, Nothing, Nothing, Nothing, Nothing, Nothing)
                dgve.SetColumnFormat(DGVEditor.enumColumnTypes.PickList, 4, lstPickList)
                If Index = 1 Then
                    dgvStations = dgve
                    ' Stations have no units or multiplier, so those columns are hidden.
                    dg.Columns.Item(3).Visible = False
                    dg.Columns.Item(5).Visible = False
                Else
                    dgvParameters = dgve
                End If
                ' Rows are shown sorted by code. The label is counted after the table is bound.
                dg.Sort(dg.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)
                UpdateLabels(dg)
            Next
            Return True

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        End Try

    End Function

End Class
