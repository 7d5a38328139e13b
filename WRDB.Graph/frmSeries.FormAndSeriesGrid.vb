' Manages the series grid of the series form and the list of open tables. On load it builds the
' grid columns and shows or hides them to suit the active tab's graph type. It then adds one row
' per series, so grid row i always stands for ActiveGraphTab.Series(i); opening or closing tables,
' removing series and reordering all keep the two in step by removing at the same index or
' rebuilding the grid. A user edit to the current cell is passed to SaveGrid under a token from
' Cancellation. IsFillingGrid stops the rows being filled from counting as edits. Closing cancels
' work started under Cancellation and has the graph form refresh its series list, menus and
' tooltip.
Imports WRDB.Data
Imports WRDB.Controls
Imports ZedGraph

Partial Public Class frmSeries

#Region "Form"

    Private Sub frmSeries_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Restores the window position under the same settings key that FormClosing saves it
            ' to.
            GetWindowPos("WRDB6", Me, False)
            dgvSeries = New DGVEditor(dgSeries)
            ' The tilde-separated headings define the column order, which the enumCol values used
            ' below must match.
            dgvSeries.SetHeadings("Station ID X~PCode X~Station ID~PCode~More Criteria~Date~Time Window~Aggregation~Table~Visible~X Axis~Y Axis~Y Index~Line Color~Line Style~Line Width~Symbol~Symbol Size~Symbol Fill~Label", False, 0)
            ' Time window names are shown with leading underscores trimmed and the remaining
            ' underscores turned into spaces. AddSeriesToGrid applies the same change, so cell
            ' values match the combo items.
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.TmWin, [Enum].GetNames(GetType(enumTimeWindow)).Select(Function(n) n.TrimStart("_"c).Replace("_", " ")).ToList)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.TmAgg, [Enum].GetNames(GetType(enumAggregationPeriod)).ToList)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.CheckBox, enumCol.Visbl)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.XAxis, XAxisList)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.YAxis, YAxisList)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.YIndx, IndexList)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ColorPicker, enumCol.LColr)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.LStyl, StyleList)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.LWdth, WidthList)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.SType, SymbolList)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.SSize, SizeList)
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.CheckBox, enumCol.SFill)
            ' More Criteria is display text only, so the user cannot type into it.
            dgSeries.Columns(enumCol.MCrit).ReadOnly = True
            FillFileList()
            If ActiveGraphTab() IsNot Nothing Then
                GraphType = ActiveGraphTab.GraphType
                ' Math.Min clamps the graph type to the combo, so a value past the last item
                ' selects the last item.
                cboGraphType.SelectedIndex = Math.Min(GraphType, cboGraphType.Items.Count - 1)
                ' X station and X PCode apply only to scatter graphs. Date applies to profile,
                ' depth and width graphs. Time window applies to those three and scatter, and
                ' aggregation applies only to time series.
                dgSeries.Columns(enumCol.StaIX).Visible = GraphType = enumGraphType.Scatter
                dgSeries.Columns(enumCol.PCodX).Visible = GraphType = enumGraphType.Scatter
                dgSeries.Columns(enumCol.Dates).Visible = GraphType = enumGraphType.Profile OrElse GraphType = enumGraphType.Depth OrElse GraphType = enumGraphType.Width
                dgSeries.Columns(enumCol.TmWin).Visible = dgSeries.Columns(enumCol.Dates).Visible OrElse GraphType = enumGraphType.Scatter
                dgSeries.Columns(enumCol.TmAgg).Visible = GraphType = enumGraphType.TimeSeries
                For Each ser As clsSeries In ActiveGraphTab.Series
                    AddSeriesToGrid(ser)
                Next
            End If
            ctlMoreCriteria.Visible = False
            RefreshCriteriaCheckButton()
            EnableSeriesButtons()
            ' BeginInvoke defers the open click until Load has returned and the form can act as
            ' the dialog's owner.
            If ShowOpen Then BeginInvoke(New Action(Sub() btnFileOpen.PerformClick()))
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub frmSeries_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Set first so AddSeries stops between branches once the form starts closing.
        IsClosing = True
        ' Cancels pending work begun with tokens tied to Cancellation, such as grid saves and
        ' series adds.
        Cancellation.CancelAll()
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmSeries_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The graph form may already be closed or disposed, and then there is nothing to update.
        If GraphForm Is Nothing OrElse GraphForm.IsDisposed Then Return
        GraphForm.FillSeriesList()
        GraphForm.EnableMenus()
        GraphForm.SetTabTooltip()
    End Sub

    ''' <summary>Lists the open tables (in OpenTables order) and selects the last one.</summary>
    Friend Sub FillFileList()
        ' Rebuilt in OpenTables order, because other code uses the list position as an index into
        ' OpenTables.
        lstFiles.Items.Clear()
        For Each t As clsTable In OpenTables
            lstFiles.Items.Add(t.ToString)
        Next
        ' Setting SelectedIndex raises lstFiles_SelectedIndexChanged, which reloads branches and
        ' criteria for that table.
        If lstFiles.Items.Count > 0 Then lstFiles.SelectedIndex = lstFiles.Items.Count - 1
        btnFileClose.Enabled = lstFiles.Items.Count > 0
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnFileOpen_Click(sender As Object, e As EventArgs) Handles btnFileOpen.Click
        ' The count before opening shows whether any table was added. The list is refilled only
        ' then, since refilling reselects the last table and reloads it.
        Dim n As Integer = OpenTables.Count
        ' The choice between file and table is stored by mnuOpenFile_Click.
        If GetSetting("WRDB6", "General", "LastOpenType", "Table") = "File" Then
            GraphForm.mnuFileOpenGroup.PerformClick()
        Else
            Using frm As New frmSelectTable("", ExpertMode)
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    For Each tbl As clsTable In frm.SelectedTables
                        ' A table equal to one already open is skipped, so it is never opened
                        ' twice.
                        If OpenTables.Any(Function(ot) ot.Equals(tbl)) Then Continue For
                        OpenTables.Add(tbl)
                        tbl.CompileCriteria()
                    Next
                End If
            End Using
        End If
        If OpenTables.Count <> n Then FillFileList()
        GraphForm.EnableMenus()
    End Sub

    ''' <summary>Closes the selected table: its series are removed from every tab.</summary>
    Private Sub btnFileClose_Click(sender As Object, e As EventArgs) Handles btnFileClose.Click
        If lstFiles.SelectedIndex = -1 Then Return
        Dim tbl As clsTable = OpenTables(lstFiles.SelectedIndex)
        ' The last tab is not visited, and any index for which ActiveGraphTab returns Nothing is
        ' skipped.
        For i As Integer = 0 To GraphForm.TabGraph.TabCount - 2
            Dim t As clsGraphTab = ActiveGraphTab(i)
            If t Is Nothing Then Continue For
            ' ToList snapshots the matches, by reference to tbl, so removing from t.Series does
            ' not disturb the loop.
            For Each ser As clsSeries In t.Series.Where(Function(x) x.Table Is tbl).ToList
                ser.RemoveZedCurve()
                t.Series.Remove(ser)
            Next
            t.Zed.AxisChange() : t.Zed.Refresh()
        Next
        ' The table leaves OpenTables and is disposed only after no tab's series refer to it.
        OpenTables.Remove(tbl)
        tbl.Dispose()
        FillFileList()
        ' The grid is rebuilt from the active tab so its rows stay aligned with the remaining
        ' series.
        dgSeries.Rows.Clear()
        For Each ser As clsSeries In ActiveGraphTab.Series
            AddSeriesToGrid(ser)
        Next
        EnableSeriesButtons()
        GraphForm.EnableMenus()
    End Sub

    Private Sub btnCalculate_Click(sender As Object, e As EventArgs) Handles btnCalculate.Click
        mnuCalc.Show(btnCalculate, 0, btnCalculate.Height)
    End Sub

    Private Sub btnBuild_Click(sender As Object, e As EventArgs) Handles btnBuild.Click
        mnuBuild.Show(btnBuild, 0, btnBuild.Height)
    End Sub

    Private Sub btnGIS_Click(sender As Object, e As EventArgs) Handles btnGIS.Click
        GraphForm.mnuToolsGIS.PerformClick()
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBranch.SelectedIndexChanged
        FillStationList()
    End Sub

    Private Sub lstPCodes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPCodes.SelectedIndexChanged
        ' Shows the number of station and PCode pairs, e.g. 3 stations and 2 PCodes give "6
        ' Selected".
        lblSeries.Text = String.Format("{0} Selected", lstStations.SelectedItems.Count * lstPCodes.SelectedItems.Count)
    End Sub

    Private Sub lstPCodes_DoubleClick(sender As Object, e As EventArgs) Handles lstPCodes.DoubleClick
        btnAddLeft.PerformClick()
    End Sub

    Private Sub mnuAdd_Opening(sender As Object, e As ComponentModel.CancelEventArgs) Handles mnuAdd.Opening
        ' Combining is offered only when more than one station and PCode pair is selected.
        mnuAddCombine.Visible = lstStations.SelectedItems.Count * lstPCodes.SelectedItems.Count > 1
    End Sub

    Private Sub cboGraphType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboGraphType.SelectedIndexChanged
        ' Adding needs a graph type and at least one PCode.
        btnAddLeft.Enabled = cboGraphType.SelectedIndex >= 0 AndAlso lstPCodes.SelectedItems.Count > 0
        btnAddRight.Enabled = btnAddLeft.Enabled
    End Sub

    Private Async Sub dgSeries_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgSeries.CellValueChanged
        ' Reacts only to the cell the user is on. Header changes (row -1), rows being filled by
        ' AddSeriesToGrid and programmatic changes to other cells are ignored.
        If e.RowIndex < 0 OrElse IsFillingGrid OrElse dgSeries.CurrentCell Is Nothing OrElse dgSeries.CurrentCell.RowIndex <> e.RowIndex OrElse dgSeries.CurrentCell.ColumnIndex <> e.ColumnIndex Then Return
        Using cts As New CancellationTokenSourceEx(Cancellation)
            SaveGrid(cts.Token)
            ' Returns control to the message loop before the token source is disposed and the
            ' graph is marked modified.
            Await Task.Yield()
        End Using
        GraphForm._IsModified = True
    End Sub

    Private Sub dgSeries_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgSeries.CurrentCellDirtyStateChanged
        ' Combo and check box cells commit at once, so their change is applied without leaving the cell.
        If dgSeries.IsCurrentCellDirty AndAlso Not TypeOf dgSeries.CurrentCell Is DataGridViewTextBoxCell Then dgSeries.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

#End Region

#Region "Series grid"

    ''' <summary>
    ''' True while AddSeriesToGrid writes a row, so dgSeries_CellValueChanged does not treat those
    ''' values as user edits.
    ''' </summary>
    Private IsFillingGrid As Boolean = False

    ''' <summary>Adds a grid row showing the series' data selection and format (row i is series i).</summary>
    Private Sub AddSeriesToGrid(ser As clsSeries)
        IsFillingGrid = True
        ' No cell is edited while the row is filled: under Mono a combo cell being edited is left
        ' without its editor once SetCellFormatList rebuilds its row, and the grid then fails.
        Dim WasReadOnly As Boolean = dgSeries.ReadOnly
        dgSeries.ReadOnly = True
        Try
            Dim row As Integer = dgSeries.Rows.Add()
            With ser
                ' GetName gives Nothing for a value not defined in enumTimeWindow, and the cell is
                ' then left empty.
                Dim tw As String = [Enum].GetName(GetType(enumTimeWindow), .TimeWindow)
                If tw IsNot Nothing Then tw = tw.TrimStart("_"c).Replace("_", " ")
                If TypeOf ser Is clsSeriesScatter Then
                    With CType(ser, clsSeriesScatter)
                        dgvSeries.SetCellFormatList(enumCol.StaIX, row, .StationList, "", False)
                        dgSeries(enumCol.StaIX, row).Value = .StationIDX
                        dgvSeries.SetCellFormatList(enumCol.PCodX, row, .PCodeListX, "", False)
                        dgSeries(enumCol.PCodX, row).Value = .PCodeX
                    End With
                End If
                ' Calculated series get no per-row lists, and empty lists are never applied.
                If Not .IsCalc Then
                    If .StationList <> "" Then dgvSeries.SetCellFormatList(enumCol.StaID, row, .StationList, "", False)
                    If .PCodeList <> "" Then dgvSeries.SetCellFormatList(enumCol.PCode, row, .PCodeList, "", False)
                    If .DateList <> "" Then dgvSeries.SetCellFormatList(enumCol.Dates, row, .DateList, "", False)
                End If
                dgSeries(enumCol.StaID, row).Value = .StationID
                dgSeries(enumCol.PCode, row).Value = .PCode
                dgSeries(enumCol.MCrit, row).Value = If(.MoreCriteria Is Nothing, "None", .MoreCriteria.ToString)
                dgSeries(enumCol.Dates, row).Value = .DateTime.ToString(MyDateTimeFormat)
                dgSeries(enumCol.TmWin, row).Value = tw
                dgSeries(enumCol.TmAgg, row).Value = [Enum].GetName(GetType(enumAggregationPeriod), .AggregationPeriod)
                ' A calculated series, or one with no table, shows its label in place of a table
                ' name.
                dgSeries(enumCol.TblNm, row).Value = If(.IsCalc OrElse .Table Is Nothing, "Calculated: " & .Label, .Table.ToString)
                dgSeries(enumCol.Visbl, row).Value = .Visible
                ' X and Y axis values are clamped to 0..1, e.g. 3 gives the second list entry and
                ' -1 the first.
                dgSeries(enumCol.XAxis, row).Value = XAxisList(Math.Max(0, Math.Min(1, CInt(.XAxis))))
                dgSeries(enumCol.YAxis, row).Value = YAxisList(Math.Max(0, Math.Min(1, CInt(.YAxis))))
                dgSeries(enumCol.YIndx, row).Value = IndexList(Math.Max(0, Math.Min(IndexList.Count - 1, CInt(.YAxisIndex))))
                dgSeries(enumCol.LColr, row).Value = .LineColor.Name
                ' Line type is offset by one, so -1 maps to the first style and 0 to the second.
                ' Out-of-range values are clamped to the list ends.
                dgSeries(enumCol.LStyl, row).Value = StyleList(Math.Max(0, Math.Min(StyleList.Count - 1, CInt(.LineType) + 1)))
                ' Width shows as whole-number text when listed, else WidthList(1). For example,
                ' 2.6 rounds by CInt to "3".
                dgSeries(enumCol.LWdth, row).Value = If(WidthList.Contains(CStr(CInt(.LineWidth))), CStr(CInt(.LineWidth)), WidthList(1))
                dgSeries(enumCol.SType, row).Value = SymbolList(Math.Max(0, Math.Min(SymbolList.Count - 1, CInt(.SymbolType) + 1)))
                ' Symbol size falls back to SizeList(3) when its whole-number text is not listed.
                dgSeries(enumCol.SSize, row).Value = If(SizeList.Contains(CStr(CInt(.SymbolSize))), CStr(CInt(.SymbolSize)), SizeList(3))
                dgSeries(enumCol.SFill, row).Value = .SymbolFill
                dgSeries(enumCol.Label, row).Value = .Label
            End With
        Finally
            ' Finally restores the read-only state and the flag even if filling a cell throws.
            dgSeries.ReadOnly = WasReadOnly
            IsFillingGrid = False
        End Try
        EnableSeriesButtons()
    End Sub

    Private Sub EnableSeriesButtons()
        Dim HasRows As Boolean = dgSeries.Rows.Count > 0
        For Each b As Button In {btnSeriesSelect, btnSeriesRemove, btnTop, btnUp, btnDown, btnBottom}
            b.Enabled = HasRows
        Next
        btnCalculate.Enabled = HasRows
    End Sub

    ''' <summary>The More Criteria check box shows how many criteria are in force.</summary>
    Private Sub RefreshCriteriaCheckButton()
        chkMoreCriteria.Text = If(MoreCriteria.Count > 0, $"&More Criteria ({MoreCriteria.Count})", "&More Criteria")
        chkMoreCriteria.Font = New Font(chkMoreCriteria.Font, If(MoreCriteria.Count > 0, FontStyle.Bold, FontStyle.Regular))
    End Sub

    Private Sub btnSeriesSelect_Click(sender As Object, e As EventArgs) Handles btnSeriesSelect.Click
        dgSeries.SelectAll()
    End Sub

    ''' <summary>Removes the series of the selected rows from the graph.</summary>
    Private Sub btnSeriesRemove_Click(sender As Object, e As EventArgs) Handles btnSeriesRemove.Click
        ' A SortedSet records each row once, however many of its cells are selected.
        Dim rows As New SortedSet(Of Integer)
        For Each c As DataGridViewCell In dgSeries.SelectedCells
            rows.Add(c.RowIndex)
        Next
        ' Rows are removed highest first, so earlier removals do not shift rows still pending. For
        ' rows {1, 3}, row 3 goes first, then row 1.
        For Each r As Integer In rows.Reverse
            Dim ser As clsSeries = ActiveGraphTab.Series(r)
            ser.RemoveZedCurve()
            ActiveGraphTab.Series.RemoveAt(r)
            ' Series and grid row are removed at the same index to keep them aligned.
            dgSeries.Rows.RemoveAt(r)
        Next
        With ActiveGraphTab()
            .SetGraphTitle()
            .ResetAxes()
            .Zed.AxisChange()
            .Zed.Refresh()
        End With
        EnableSeriesButtons()
        GraphForm.EnableMenus()
        GraphForm._IsModified = True
    End Sub

    ''' <summary>Moves the selected series to the top, up one, down one or to the bottom (series order is drawing and legend order).</summary>
    Private Sub btnMove_Click(sender As Object, e As EventArgs) Handles btnTop.Click, btnUp.Click, btnDown.Click, btnBottom.Click
        If dgSeries.CurrentCell Is Nothing Then Return
        Dim r As Integer = dgSeries.CurrentCell.RowIndex
        Dim lst As List(Of clsSeries) = ActiveGraphTab.Series
        Dim n As Integer
        If sender Is btnTop Then
            n = 0
        ElseIf sender Is btnUp Then
            n = Math.Max(0, r - 1)
        ElseIf sender Is btnDown Then
            ' Clamped to the last index, so moving the bottom row down gives n = r and returns.
            n = Math.Min(lst.Count - 1, r + 1)
        Else
            n = lst.Count - 1
        End If
        If n = r Then Return
        Dim ser As clsSeries = lst(r)
        ' n is computed on the full list, and after removal inserting at n still lands the series
        ' at position n. With 4 series, r = 1 and n = 3, it ends last.
        lst.RemoveAt(r) : lst.Insert(n, ser)
        Dim curves As CurveList = ActiveGraphTab.Zed.GraphPane.CurveList
        ' The curve list is rebuilt in series order so drawing and legend order follow. Series
        ' without a curve are skipped.
        curves.Clear()
        For Each x As clsSeries In lst
            If x.ZedCurve IsNot Nothing Then curves.Add(x.ZedCurve)
        Next
        dgSeries.Rows.Clear()
        For Each x As clsSeries In lst
            AddSeriesToGrid(x)
        Next
        ' Using at least the Station ID column keeps the current cell off the X columns, which are
        ' hidden unless the graph is a scatter.
        dgSeries.CurrentCell = dgSeries(Math.Max(dgSeries.CurrentCell.ColumnIndex, enumCol.StaID), n)
        ActiveGraphTab.Zed.Refresh()
        GraphForm._IsModified = True
    End Sub

    ''' <summary>
    ''' Lets the user filter a station or PCode list by the other fields of its support table
    ''' (column = value); the chosen filter is kept in Filter and the list keeps only the matching IDs.
    ''' </summary>
    Private Sub FilterList(lst As ListBox, dt As DataTable, ByRef Filter As Object)
        ' With no table or no fields there is nothing to filter on.
        If dt Is Nothing OrElse dt.Columns.Count = 0 Then Return
        ' The prompt names every field and offers the previous filter as its default.
        Dim Answer As String = InputBox($"Enter a filter expression on the fields {String.Join(", ", dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))} (for example: {dt.Columns(0).ColumnName} LIKE 'A%'); leave it empty to show all:", "Filter List", CStr(Filter))
        ' The answer is stored even when empty, which clears the kept filter. ByRef updates the
        ' caller's copy.
        Filter = Answer
        Dim keep As New HashSet(Of String)
        ' An empty answer selects every row, otherwise DataTable.Select applies the expression in
        ' its own filter syntax.
        Dim rows As DataRow() = If(Answer = "", dt.Select(), dt.Select(Answer))
        For Each dr As DataRow In rows
            ' The first column is taken as the ID, and null IDs become empty strings.
            keep.Add(CStr(TestNull(dr(0), "")))
        Next
        ' The current items are copied because the list is cleared before it is refilled.
        Dim items As List(Of String) = lst.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToList
        lst.BeginUpdate()
        lst.Items.Clear()
        For Each item As String In items
            ' Each item's ID is the text before DashSeparator, and only items whose ID matches a
            ' selected row are kept.
            If Answer = "" OrElse keep.Contains(item.SplitString(DashSeparator)(0)) Then lst.Items.Add(item)
        Next
        lst.EndUpdate()
    End Sub

#End Region

End Class
