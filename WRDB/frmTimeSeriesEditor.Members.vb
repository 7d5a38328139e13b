' Previews and writes edits to a monitoring time series. Filter lists fill in cascade through
' RefreshList, each narrowed by SelectSQL over the lists above it, and SelectSQL also builds the
' WHERE clause that loads monitoring and field records. Points are selected by setting a
' monitoring record's Tag to True. Adjust turns the tagged points into SelDataRecords (points
' removed or changed) and AdjDataRecords (their replacements or new points), and RefreshGraph
' draws these lists as layers. btnUpdate_Click writes both lists to the table, commits, journals
' the edit and reloads. Field records reuse Tag for the monitoring value at their time, which
' CalcDailyDrift sets before Adjust reads it.
Imports WRDB.Data
Imports WRDB.Data.modProbability
Imports ZedGraph
Imports MathNet.Numerics.Statistics

Partial Public Class frmTimeSeriesEditor

    ''' <summary>The actions in cboAction's order (PendingAction = cboAction.SelectedIndex).</summary>
    Private Enum enumAction
        ''' <summary>
        ''' Each position matches the cboAction entry added in form Load, from 0 for "Delete
        ''' Selected" to 6 for "Correlate Missing Values", so the two lists must stay in the same
        ''' order.
        ''' </summary>
        DeleteSelected
        DeleteOutliers
        ChangeQCodes
        AutoDriftCorr
        ManualDriftCorr
        InterpolateMissing
        CorrelateMissing
    End Enum

    Private Enum enumShowHideToggle
        Show
        Hide
    End Enum

    ''' <summary>Monitoring (selected) data or field data.</summary>
    Private Enum enumSelectType
        Mon
        Fld
    End Enum

    Public Sub New()
        InitializeComponent()
        ' The lists exist before any data load, so handlers can iterate or Clear them at once;
        ' GetFldDataAsync clears FldDataRecords for most actions rather than replacing it.
        AdjDataRecords = New List(Of clsDataRecord)
        SelDataRecords = New List(Of clsDataRecord)
        MonDataRecords = New List(Of clsDataRecord)
        FldDataRecords = New List(Of clsDataRecord)
        ' Cancellation is passed to every CancellationTokenSourceEx made by the loading and update
        ' methods.
        Cancellation = New clsCancellation
        ' Shown both when the form opens and from the help link.
        FormHelp = "Select the monitoring series (Station ID, PCode and optional codes) and an action. Select points with the mouse (click or drag a box), " &
                   "or enter the outlier limits, then click Apply to preview the change; Update writes it to the Working table and Reset discards it.\n\n" &
                   "Drift correction and correlation also use field measurements from the chosen table."
    End Sub

    ''' <summary>
    ''' True corrects drift by the mean field-minus-monitoring difference (a constant bias) rather than by
    ''' the difference interpolated in time between field points.
    ''' </summary>
    Private BiasOption As Boolean = False

#Region "Graph"

    ''' <summary>Draws each layer (monitored, field, selected, adjusted, changed) whose toolbar item is checked.</summary>
    Private Sub RefreshGraph()
        ' Upper-cased once so the per-record test in AddLayer ignores case; an empty string turns
        ' that test off, so every QCode is drawn while the box is unchecked.
        Dim HideQCode As String = If(chkHideQCode.Checked, Project.GetPickList(cboQCode).ToUpper, "")
        With Zed.GraphPane
            ' Every call rebuilds all curves from the record lists, so the graph follows the
            ' current Tags and preview lists.
            .CurveList.Clear()
            .XAxis.Type = AxisType.Date
            .Title.Text = $"{cboMonStationID.Text} {cboMonPCode.Text}"
            ' Records with a non-numeric Result or a DateTime that is not a date make no point. X
            ' values are OLE Automation dates to suit the Date axis, and each point's Tag carries
            ' the QCode that the mouse-move tooltip shows.
            Dim AddLayer = Sub(Label As String, Records As IEnumerable(Of clsDataRecord), Clr As Color, Sym As SymbolType, Line As Boolean)
                               Dim ppl As New PointPairList
                               For Each r In Records
                                   If Not IsNumeric(r.Result) OrElse Not IsDate(r.DateTime) Then Continue For
                                   If HideQCode <> "" AndAlso TestNull(r.QCode, "").ToString.ToUpper = HideQCode Then Continue For
                                   ppl.Add(New PointPair(CDate(r.DateTime).ToOADate, CDbl(r.Result)) With {.Tag = TestNull(r.QCode, "").ToString})
                               Next
                               Dim li As LineItem = .AddCurve(Label, ppl, Clr, Sym)
                               ' Only the monitored series is drawn as a line; the other layers
                               ' are symbols only.
                               li.Line.IsVisible = Line
                           End Sub
            If tbLyrMon.Checked Then AddLayer("Monitored", MonDataRecords, Color.SteelBlue, SymbolType.None, True)
            If tbLyrFld.Checked Then AddLayer("Field Measured", FldDataRecords, Color.DarkGreen, SymbolType.Triangle, False)
            ' IsTagged accepts only a Boolean True, so records whose Tag is Nothing count as
            ' unselected.
            If tbLyrSel.Checked Then AddLayer("Selected", MonDataRecords.Where(Function(r) IsTagged(r)), Color.Red, SymbolType.Circle, False)
            If tbLyrAdj.Checked Then AddLayer("Adjusted", AdjDataRecords, Color.Orange, SymbolType.Diamond, False)
            If tbLyrChg.Checked Then AddLayer("Changed", SelDataRecords, Color.Magenta, SymbolType.XCross, False)
        End With
        ' AxisChange recomputes the auto scales for the new curves; Invalidate then repaints.
        Zed.AxisChange()
        Zed.Invalidate()
    End Sub

    Private Sub ZoomExtents()
        With Zed.GraphPane
            ' ZoomOutAll unwinds the zoom stack, and turning every Auto flag back on lets
            ' AxisChange fit the scales to the data instead of keeping limits fixed by a zoom.
            Zed.ZoomOutAll(Zed.GraphPane)
            .XAxis.Scale.MinAuto = True : .XAxis.Scale.MaxAuto = True
            .YAxis.Scale.MinAuto = True : .YAxis.Scale.MaxAuto = True
        End With
        Zed.AxisChange()
        Zed.Invalidate()
    End Sub

    ''' <summary>Shows the layers the action uses: field data only for drift correction and correlation.</summary>
    Private Sub ResetLayers()
        tbLyrMon.Checked = True
        tbLyrSel.Checked = True
        tbLyrAdj.Checked = True
        tbLyrChg.Checked = True
        tbLyrFld.Checked = PendingAction = enumAction.AutoDriftCorr OrElse PendingAction = enumAction.ManualDriftCorr OrElse PendingAction = enumAction.CorrelateMissing
    End Sub

    Private Sub tbLyr_Click(sender As Object, e As EventArgs) Handles tbLyrMon.Click, tbLyrFld.Click, tbLyrSel.Click, tbLyrAdj.Click, tbLyrChg.Click
        RefreshGraph()
    End Sub

#End Region

#Region "Selection"

    Private Shared Function IsTagged(r As clsDataRecord) As Boolean
        ' A Tag counts only when it is a Boolean, so a field record's Double Tag or a Nothing Tag
        ' gives False without reaching CBool.
        Return TypeOf r.Tag Is Boolean AndAlso CBool(r.Tag)
    End Function

    ''' <summary>Unselects every monitoring point (the adjustments previewed stay).</summary>
    Private Sub ClearSelected()
        ' Tags are cleared before the redraw and recount, so the label and the Apply and Update
        ' buttons show zero selected.
        ResetMonData()
        RefreshGraph()
        RefreshNumSelected()
    End Sub

    ''' <summary>Unselects the monitoring points.</summary>
    Private Sub ResetMonData()
        For Each r In MonDataRecords
            r.Tag = False
        Next
    End Sub

    ''' <summary>
    ''' Selects the monitoring points below the minimum or above the maximum outlier; blank or reversed
    ''' limits are first set to the mean -/+ three standard deviations of the series.
    ''' </summary>
    Private Sub RefreshOutliers()
        ' Non-numeric Results are left out of the statistics; with none left, the limits and the
        ' selection stay as they were.
        Dim Values = MonDataRecords.Where(Function(r) IsNumeric(r.Result)).Select(Function(r) CDbl(r.Result)).ToList
        If Values.Count = 0 Then Exit Sub
        Dim MinVal, MaxVal As Double
        ' Fallback limits when either box does not parse or Min is not below Max. Example: values
        ' 1, 2, 3 have mean 2 and sample SD 1, giving limits -1 and 5. One value has SD 0, so both
        ' limits equal it and nothing is selected.
        If Not Double.TryParse(txtOutlierMin.Text, MinVal) OrElse Not Double.TryParse(txtOutlierMax.Text, MaxVal) OrElse MinVal >= MaxVal Then
            Dim Mean = Values.Mean, SD = If(Values.Count > 1, Values.StandardDeviation, 0)
            MinVal = Mean - 3 * SD : MaxVal = Mean + 3 * SD
            ' G6 keeps six significant digits, so the boxes show rounded limits while the test
            ' below uses the unrounded values.
            txtOutlierMin.Text = MinVal.ToString("G6") : txtOutlierMax.Text = MaxVal.ToString("G6")
        End If
        For Each r In MonDataRecords
            ' Every record's Tag is overwritten, so this replaces any earlier selection rather
            ' than adding to it; non-numeric records end unselected.
            r.Tag = IsNumeric(r.Result) AndAlso (CDbl(r.Result) < MinVal OrElse CDbl(r.Result) > MaxVal)
        Next
        RefreshGraph()
        RefreshNumSelected()
        ' Update follows Apply's preview (a pending Update makes an action change reset the selection)
        btnUpdate.Enabled = False
    End Sub

    Private Sub txtOutlier_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOutlierMin.KeyPress, txtOutlierMax.KeyPress
        ' Only digits, control keys, minus, exponent letters and the culture's decimal separator
        ' get through; text that still fails to parse is held by Validating.
        If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse "-eE".Contains(e.KeyChar) OrElse
                e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) Then e.Handled = True
        ' Enter selects the outliers of the limits typed
        If e.KeyChar = vbCr AndAlso PendingAction = enumAction.DeleteOutliers Then RefreshOutliers() : e.Handled = True
    End Sub

    ''' <summary>The number of points the previewed action changes, deletes or adds.</summary>
    Private Function NumChanged() As Integer
        ' Permanent deletion fills only SelDataRecords and interpolation fills only
        ' AdjDataRecords, so the larger count gives the number in either case; other actions fill
        ' both equally.
        Return Math.Max(SelDataRecords.Count, AdjDataRecords.Count)
    End Function

    ''' <summary>First and last dates of the selected monitoring points (of all points when none is selected).</summary>
    Private Function GetMonDates() As Tuple(Of Date, Date)
        ' Falls back to the whole series when nothing is selected; with no valid dates at all it
        ' returns the widest Date range, so a later range test excludes nothing.
        Dim Dates = MonDataRecords.Where(Function(r) IsTagged(r) AndAlso IsDate(r.DateTime)).Select(Function(r) CDate(r.DateTime)).ToList
        If Dates.Count = 0 Then Dates = MonDataRecords.Where(Function(r) IsDate(r.DateTime)).Select(Function(r) CDate(r.DateTime)).ToList
        If Dates.Count = 0 Then Return New Tuple(Of Date, Date)(Date.MinValue, Date.MaxValue)
        Return New Tuple(Of Date, Date)(Dates.Min, Dates.Max)
    End Function

#End Region

#Region "Filters"

    Private Sub ShowMoreMonFilters(Toggle As enumShowHideToggle)
        Dim Show As Boolean = Toggle = enumShowHideToggle.Show
        For Each c As Control In {lblMonCCode, cboMonCCode, lblMonLCode, cboMonLCode, lblMonQCode, cboMonQCode}
            c.Visible = Show
        Next
        lnkMonShow.Text = If(Show, "Hide More Filters...", "Show More Filters...")
    End Sub

    Private Sub ShowMoreFldFilters(Toggle As enumShowHideToggle)
        ' The field extras show only while the field table list is visible; otherwise Show is
        ' ignored and they stay hidden.
        Dim Show As Boolean = Toggle = enumShowHideToggle.Show AndAlso cboFldTable.Visible
        For Each c As Control In {lblFldCCode, cboFldCCode, lblFldLCode, cboFldLCode, lblFldQCode, cboFldQCode}
            c.Visible = Show
        Next
        lnkFldShow.Text = If(Show, "Hide More Filters...", "Show More Filters...")
    End Sub

    Private Sub lnkMonShow_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMonShow.LinkClicked
        ShowMoreMonFilters(If(cboMonCCode.Visible, enumShowHideToggle.Hide, enumShowHideToggle.Show))
    End Sub

    Private Sub lnkFldShow_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkFldShow.LinkClicked
        ShowMoreFldFilters(If(cboFldCCode.Visible, enumShowHideToggle.Hide, enumShowHideToggle.Show))
    End Sub

    ''' <summary>A text value as an SQL literal (the table API takes WHERE clauses as text).</summary>
    Private Shared Function SQLText(s As String) As String
        ' Doubling each single quote keeps the value one literal, e.g. a'b becomes 'a''b'.
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' The WHERE clause of the monitoring or field records: the chosen Station ID and PCode, and each
    ''' code list not left at "(Any ...)"; UpTo limits it to the lists above the one being filled.
    ''' </summary>
    Private Function SelectSQL(SelectType As enumSelectType, Optional UpTo As Integer = 5) As String
        ' The order of the lists must match FilterFields, from index 0 Station_ID to 4 QCode.
        Dim Combos = If(SelectType = enumSelectType.Mon,
                        {cboMonStationID, cboMonPCode, cboMonCCode, cboMonLCode, cboMonQCode},
                        {cboFldStationID, cboFldPCode, cboFldCCode, cboFldLCode, cboFldQCode})
        Dim Where As New List(Of String)
        ' UpTo is how many leading lists are used, capped at 5. RefreshList passes its own level,
        ' so level 2 (CCode) is filtered by Station_ID and PCode only. Blank and "(Any" entries
        ' add no condition, and an empty result means no filter.
        For i = 0 To Math.Min(UpTo, 5) - 1
            Dim Value As String = Project.GetPickList(Combos(i))
            If Value = "" OrElse Value.StartsWith("(Any") Then Continue For
            Where.Add($"{FilterFields(i)}={SQLText(Value)}")
        Next
        Return String.Join(" AND ", Where)
    End Function

    Private Shared ReadOnly FilterFields As String() = {"Station_ID", "PCode", "CCode", "LCode", "QCode"}

    ''' <summary>
    ''' Fills one filter list with the distinct values of its field in the monitoring or field table,
    ''' limited by the lists above it; code lists start with "(Any ...)". The previous choice is kept
    ''' when it is still there.
    ''' </summary>
    Private Async Function RefreshList(SelectType As enumSelectType, Level As Integer) As Task(Of Boolean)
        ' Level picks the list. Levels 0 and 1 (Station ID and PCode) get no "(Any ...)" entry, so
        ' one of their values is always chosen when any exist.
        Dim cbo As ComboBox = If(SelectType = enumSelectType.Mon,
                                 {cboMonStationID, cboMonPCode, cboMonCCode, cboMonLCode, cboMonQCode}(Level),
                                 {cboFldStationID, cboFldPCode, cboFldCCode, cboFldLCode, cboFldQCode}(Level))
        ' Field lists read the chosen field table only when a named table is picked; otherwise, as
        ' for monitoring, they read the selected data.
        Dim TableName As String = If(SelectType = enumSelectType.Mon OrElse cboFldTable.Text = "" OrElse cboFldTable.Text.StartsWith("("), clsProject.SelectedData, cboFldTable.Text)
        Try
            Dim Where As String = SelectSQL(SelectType, Level)
            Dim Values As List(Of String) = Await Project.DB.GetRecordListAsync(TableName, FilterFields(Level), If(Where = "", "", "WHERE " & Where))
            ' The text is saved before Clear empties the list. If it is gone afterwards, the first
            ' entry (the "(Any ...)" item on code lists) is chosen, or nothing when the list is
            ' empty.
            Dim Previous As String = cbo.Text
            cbo.BeginUpdate()
            cbo.Items.Clear()
            If Level >= 2 Then cbo.Items.Add($"(Any {FilterFields(Level)})")
            ' Blank values are dropped, and Distinct keeps the first of any duplicates in the
            ' order returned.
            cbo.Items.AddRange(Values.Where(Function(v) v <> "").Distinct.ToArray)
            cbo.EndUpdate()
            Dim i As Integer = cbo.FindStringExact(Previous)
            cbo.SelectedIndex = If(i >= 0, i, If(cbo.Items.Count > 0, 0, -1))
            Return True
        Catch ex As Exception
            ' Read errors are reported and give False, which makes the Shown handler stop
            ' initializing.
            WarningMsg($"Unable to read the {FilterFields(Level)} values of {TableName}.", "", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' These wrappers fix the data set and level; callers refresh them from the top down so each
    ''' list is filtered by the choices already restored above it.
    ''' </summary>
    Private Function RefreshMonStationIDs() As Task(Of Boolean)
        Return RefreshList(enumSelectType.Mon, 0)
    End Function
    Private Function RefreshMonPCodes() As Task(Of Boolean)
        Return RefreshList(enumSelectType.Mon, 1)
    End Function
    Private Function RefreshMonCCodes() As Task(Of Boolean)
        Return RefreshList(enumSelectType.Mon, 2)
    End Function
    Private Function RefreshMonLCodes() As Task(Of Boolean)
        Return RefreshList(enumSelectType.Mon, 3)
    End Function
    Private Function RefreshMonQCodes() As Task(Of Boolean)
        Return RefreshList(enumSelectType.Mon, 4)
    End Function
    Private Function RefreshFldStationIDs() As Task(Of Boolean)
        Return RefreshList(enumSelectType.Fld, 0)
    End Function
    Private Function RefreshFldPCodes() As Task(Of Boolean)
        Return RefreshList(enumSelectType.Fld, 1)
    End Function
    Private Function RefreshFldCCodes() As Task(Of Boolean)
        Return RefreshList(enumSelectType.Fld, 2)
    End Function
    Private Function RefreshFldLCodes() As Task(Of Boolean)
        Return RefreshList(enumSelectType.Fld, 3)
    End Function
    Private Function RefreshFldQCodes() As Task(Of Boolean)
        Return RefreshList(enumSelectType.Fld, 4)
    End Function

#End Region

#Region "Adjustment"

    ''' <summary>Monitoring value at a time, on the straight line between the points around it (Nothing outside the series).</summary>
    Private Function MonValueAt(t As Date) As Double?
        ' Before is the last valid point at or before t and After the first at or after it, both
        ' in list order, so a time that falls exactly on a point gets that point twice.
        Dim Pts = MonDataRecords.Where(Function(r) IsDate(r.DateTime) AndAlso IsNumeric(r.Result)).ToList
        Dim Before = Pts.LastOrDefault(Function(r) CDate(r.DateTime) <= t)
        Dim After = Pts.FirstOrDefault(Function(r) CDate(r.DateTime) >= t)
        ' Times before the first or after the last point have no value, and the caller skips that
        ' field point.
        If Before Is Nothing OrElse After Is Nothing Then Return Nothing
        Return LineAt(CDate(Before.DateTime), CDbl(Before.Result), CDate(After.DateTime), CDbl(After.Result), t)
    End Function

    Private Shared Function LineAt(t1 As Date, y1 As Double, t2 As Date, y2 As Double, t As Date) As Double
        ' Equal times return y1, so an exact match never divides by zero.
        If t2 = t1 Then Return y1
        ' Example: 10 at 00:00 and 20 at 04:00 give, at 01:00, 10 + 10 × 3600 / 14400 = 12.5.
        Return y1 + (y2 - y1) * (t - t1).TotalSeconds / (t2 - t1).TotalSeconds
    End Function

    ''' <summary>
    ''' For each field point within the dates, stores the monitoring value at its time in its Tag (the
    ''' drift there is the field Result minus the Tag); False when no field point has a monitoring value.
    ''' </summary>
    Private Function CalcDailyDrift(Dates As Tuple(Of Date, Date)) As Boolean
        Dim Found As Boolean = False
        For Each f In FldDataRecords
            ' Every Tag is cleared first, so values from an earlier run or another range never
            ' count as drift points.
            f.Tag = Nothing
            If Not IsDate(f.DateTime) OrElse Not IsNumeric(f.Result) Then Continue For
            Dim t As Date = CDate(f.DateTime)
            If t < Dates.Item1 OrElse t > Dates.Item2 Then Continue For
            Dim v = MonValueAt(t)
            If v.HasValue Then f.Tag = v.Value : Found = True
        Next
        Return Found
    End Function

    ''' <summary>The most common time step of the monitoring series.</summary>
    Private Function TimeStep() As TimeSpan
        ' Sorting makes consecutive differences real steps; zero steps from duplicate times are
        ' dropped.
        Dim Dates = MonDataRecords.Where(Function(r) IsDate(r.DateTime)).Select(Function(r) CDate(r.DateTime)).OrderBy(Function(d) d).ToList
        Dim Steps = Enumerable.Range(1, Math.Max(0, Dates.Count - 1)).Select(Function(i) Dates(i) - Dates(i - 1)).Where(Function(s) s.Ticks > 0).ToList
        If Steps.Count = 0 Then Return TimeSpan.Zero
        ' The mode of the steps: steps of 15, 15 and 30 minutes give 15 minutes. Fewer than two
        ' distinct times give TimeSpan.Zero above.
        Return Steps.GroupBy(Function(s) s).OrderByDescending(Function(g) g.Count).First.Key
    End Function

    ''' <summary>
    ''' Previews the pending action between the dates: SelDataRecords receives the monitoring points that
    ''' are deleted or changed, AdjDataRecords the points that replace or add to them (with the chosen QCode).
    ''' Gaps longer than GapHours are filled at the series' time step, on the straight line or from the
    ''' field points through the least-squares fit. FracDone counts the points handled.
    ''' </summary>
    Private Function Adjust(Dates As Tuple(Of Date, Date), BiasOption As Boolean, GapHours As Double, LSCoefs As structFitStats, ByRef FracDone As Integer) As Boolean
        Dim QCode As String = Project.GetPickList(cboQCode)
        ' An empty QCode choice becomes DBNull, so the copies get a database null rather than
        ' empty text.
        Dim NewQCode As Object = If(QCode = "", CObj(DBNull.Value), QCode)
        Dim Selected = MonDataRecords.Where(Function(r) IsTagged(r)).ToList
        Select Case PendingAction
            Case enumAction.DeleteSelected, enumAction.DeleteOutliers, enumAction.ChangeQCodes
                For Each r In Selected
                    SelDataRecords.Add(r)
                    ' Deletes keep a copy carrying the new QCode unless permanent deletion is
                    ' checked, so the point is flagged instead of removed; ChangeQCodes always
                    ' makes the copy.
                    If PendingAction = enumAction.ChangeQCodes OrElse Not chkPermanentlyDeleteAdjust.Checked Then
                        Dim a = r.Clone : a.QCode = NewQCode : a.Tag = Nothing
                        AdjDataRecords.Add(a)
                    End If
                    FracDone += 1
                Next
            Case enumAction.AutoDriftCorr, enumAction.ManualDriftCorr
                ' Each field point tagged by CalcDailyDrift gives its time and field minus
                ' monitoring value, sorted by time. Manual correction uses none of them, so only
                ' Auto stops on an empty list.
                Dim Drifts = FldDataRecords.Where(Function(f) f.Tag IsNot Nothing).Select(Function(f) (t:=CDate(f.DateTime), d:=CDbl(f.Result) - CDbl(f.Tag))).OrderBy(Function(x) x.t).ToList
                If PendingAction = enumAction.AutoDriftCorr AndAlso Drifts.Count = 0 Then Return False
                Dim StartAdj, EndAdj As Double
                ' Manual drift reads the outlier boxes as the corrections at the start and end
                ' dates; a box that does not parse gives 0.
                Double.TryParse(txtOutlierMin.Text, StartAdj) : Double.TryParse(txtOutlierMax.Text, EndAdj)
                For Each r In Selected.Where(Function(x) IsNumeric(x.Result) AndAlso IsDate(x.DateTime))
                    Dim t As Date = CDate(r.DateTime), Drift As Double
                    ' Manual runs linearly from StartAdj at the first date to EndAdj at the last;
                    ' Bias applies the mean drift everywhere. Otherwise the first drift holds
                    ' before the first field point, the last drift after the last, and values
                    ' between are interpolated: 1.0 at day 0 and 3.0 at day 2 give 2.0 at day 1.
                    If PendingAction = enumAction.ManualDriftCorr Then
                        Drift = LineAt(Dates.Item1, StartAdj, Dates.Item2, EndAdj, t)
                    ElseIf BiasOption Then
                        Drift = Drifts.Average(Function(x) x.d)
                    ElseIf t <= Drifts.First.t Then
                        Drift = Drifts.First.d
                    ElseIf t >= Drifts.Last.t Then
                        Drift = Drifts.Last.d
                    Else
                        ' The branches above leave t strictly between the first and last field
                        ' times, so the point at or before t has a successor at i + 1.
                        Dim i = Drifts.FindLastIndex(Function(x) x.t <= t)
                        Drift = LineAt(Drifts(i).t, Drifts(i).d, Drifts(i + 1).t, Drifts(i + 1).d, t)
                    End If
                    SelDataRecords.Add(r)
                    ' Adding the drift moves the monitoring value onto the field values, since
                    ' drift is field minus monitoring.
                    Dim a = r.Clone : a.Result = CDbl(r.Result) + Drift : a.Tag = Nothing
                    ' The original QCode is kept unless one is chosen.
                    If QCode <> "" Then a.QCode = QCode
                    AdjDataRecords.Add(a)
                    FracDone += 1
                Next
            Case enumAction.InterpolateMissing, enumAction.CorrelateMissing
                Dim StepSize = TimeStep()
                ' A series with fewer than two distinct times has no step, so nothing can be
                ' filled.
                If StepSize.Ticks = 0 Then Return False
                Dim Pts = MonDataRecords.Where(Function(r) IsDate(r.DateTime) AndAlso IsNumeric(r.Result) AndAlso CDate(r.DateTime) >= Dates.Item1 AndAlso CDate(r.DateTime) <= Dates.Item2).OrderBy(Function(r) CDate(r.DateTime)).ToList
                For i = 1 To Pts.Count - 1
                    Dim t1 As Date = CDate(Pts(i - 1).DateTime), t2 As Date = CDate(Pts(i).DateTime)
                    ' Only gaps longer than GapHours are filled, from one step after the earlier
                    ' point to before the later one. Example: points at 00:00 and 02:00, a
                    ' 30-minute step and GapHours 1 give new values at 00:30, 01:00 and 01:30.
                    If (t2 - t1).TotalHours <= GapHours Then Continue For
                    Dim t As Date = t1 + StepSize
                    While t < t2
                        Dim Value As Double? = Nothing
                        If PendingAction = enumAction.InterpolateMissing Then
                            Value = LineAt(t1, CDbl(Pts(i - 1).Result), t2, CDbl(Pts(i).Result), t)
                        Else
                            Dim tt = t
                            ' Correlation uses the first field point within half a step of t,
                            ' mapped through the least-squares fit; a time with no such point
                            ' stays unfilled.
                            Dim f = FldDataRecords.FirstOrDefault(Function(x) IsDate(x.DateTime) AndAlso IsNumeric(x.Result) AndAlso Math.Abs((CDate(x.DateTime) - tt).TotalSeconds) < StepSize.TotalSeconds / 2)
                            If f IsNot Nothing Then Value = LSCoefs.Slope * CDbl(f.Result) + LSCoefs.Intercept
                        End If
                        If Value.HasValue Then
                            ' The new record copies the earlier point's other fields; clearing
                            ' RecID makes it a new record.
                            Dim a = Pts(i - 1).Clone
                            a.RecID = Nothing : a.DateTime = t : a.Result = Value.Value : a.QCode = NewQCode : a.Tag = Nothing
                            AdjDataRecords.Add(a)
                            FracDone += 1
                        End If
                        t += StepSize
                    End While
                Next
        End Select
        Return True
    End Function

#End Region

#Region "Update"

    Private Async Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        Await MainForm.EditBackup()
    End Sub

    Private Sub chkPermanentlyDeleteAdjust_CheckedChanged(sender As Object, e As EventArgs) Handles chkPermanentlyDeleteAdjust.CheckedChanged
        ' Permanent deletion assigns no QCode, so the QCode controls are hidden for it; other
        ' actions leave them as they are.
        If PendingAction = enumAction.DeleteSelected OrElse PendingAction = enumAction.DeleteOutliers Then
            lblQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked
            cboQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked
            chkHideQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked
        End If
        RefreshGraph()
    End Sub

    ''' <summary>
    ''' Writes the previewed action to the table the data were selected from: the changed points are
    ''' deleted (or given their new QCode) and the adjusted or interpolated points are added.
    ''' </summary>
    Private Async Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' An empty preview has nothing to write.
        If NumChanged() = 0 Then Return
        Dim TableName As String = ActiveTableName()
        ' Falls back to the selected data when no active table name is given.
        If TableName = "" Then TableName = clsProject.SelectedData
        Try
            Using cts As New CancellationTokenSourceEx(Cancellation)
                Dim tbl As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, TableName, cts.Token)
                ' Only numeric RecIDs are collected; interpolated points have none, so the list
                ' can be empty and the IN statements are skipped.
                Dim RecIDs = String.Join(",", SelDataRecords.Where(Function(r) IsNumeric(r.RecID)).Select(Function(r) CLng(r.RecID)))
                ' Changing QCodes, and deleting without permanent removal, only rewrite the QCode
                ' of the original records by RecID; no copies are inserted.
                Dim QCodeOnly As Boolean = PendingAction = enumAction.ChangeQCodes OrElse
                    ((PendingAction = enumAction.DeleteSelected OrElse PendingAction = enumAction.DeleteOutliers) AndAlso Not chkPermanentlyDeleteAdjust.Checked)
                If QCodeOnly Then
                    Dim QCode As String = Project.GetPickList(cboQCode)
                    If RecIDs <> "" Then Await tbl.UpdateRecordsAsync($"QCode={If(QCode = "", "NULL", SQLText(QCode))}", $"RecID IN ({RecIDs})", cts.Token)
                Else
                    ' Originals are deleted only when permanent removal is checked and the action
                    ' replaces points; interpolation and correlation only add points.
                    Dim DeleteOriginals As Boolean = chkPermanentlyDeleteAdjust.Checked AndAlso PendingAction <> enumAction.InterpolateMissing AndAlso PendingAction <> enumAction.CorrelateMissing
                    If DeleteOriginals AndAlso RecIDs <> "" Then Await tbl.DeleteRecordsAsync($"RecID IN ({RecIDs})", cts.Token)
                    ' Drift-corrected, interpolated and correlated points are inserted; deletes
                    ' insert nothing.
                    If PendingAction <> enumAction.DeleteSelected AndAlso PendingAction <> enumAction.DeleteOutliers Then
                        For Each a In AdjDataRecords
                            ' Cleared again so each insert is given a new ID.
                            a.RecID = Nothing
                            Await tbl.InsertRecordAsync(a, cts.Token)
                        Next
                    End If
                End If
                ' The commit comes only after every delete and insert has run.
                Await tbl.CloseAsync(clsWRDBTable.enumEndTransaction.Commit)
                ' NumChanged is read here, before the Reset below empties the preview lists.
                frmJournal.AddJournalEntry(Project, TableName, frmJournal.enumJournalEntry.Edit, NumChanged, $"Time Series Editor: {cboAction.Text} ({cboMonStationID.Text}, {cboMonPCode.Text})", "", "", Nothing, False)
            End Using
            Await RefreshAllFormsAsync(MainForm.prog)
            ' Reset clears the preview and selection before the data are reread, so the written
            ' changes are not shown again as a preview.
            btnReset.PerformClick()
            Await GetMonDataAsync()
            RefreshGraph()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Project)
        End Try
    End Sub

#End Region

End Class
