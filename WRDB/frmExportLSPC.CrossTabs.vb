' Builds two crosstab grids for exporting selected station data to LSPC and computes outlier
' statistics for them. CreateCrossTabRaw checks the Stations and PCodes tables, queries averaged
' Result values for the chosen date range, and spreads them into one row per station and date (or
' month, in stair-step mode), with one Conc and one Load column per PCodes row. CreateCrossTabProc
' copies that raw grid into an editable grid and rebuilds the raw grid first when it is stale. The
' flags CrossTabRawNeedsUpdate, CrossTabProcNeedsUpdate and CrossTabProcModified link the option
' controls to these rebuilds. CalcStats trims values outside a band of standard deviations,
' repeating until the outlier count settles.
Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click

        Try

            ' The warning appears only when the processed grid already holds rows and
            ' CrossTabProcModified is set, because rebuilding replaces every cell. Cancel leaves
            ' the grid as it is.
            If dgCrosstabProc.RowCount > 0 AndAlso CrossTabProcModified Then
                Dim rVal = Data.modCommon.WarningMsg("Some settings have changed requiring a regeneration of the crosstab. This will cause you to lose any edits you may have made. Are you sure you want to continue?", "", Nothing, False, "WRDB Warning")
                If rVal = DialogResult.Cancel Then Exit Sub
            End If
            ' CreateCrossTabProc also rebuilds the raw crosstab first if CrossTabRawNeedsUpdate is
            ' set.
            CreateCrossTabProc()
        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub btnRefreshRaw_Click(sender As Object, e As EventArgs) Handles btnRefreshRaw.Click
        CreateCrossTabRaw()
    End Sub

    Private Sub btnRefreshStats_Click(sender As Object, e As EventArgs) Handles btnRefreshStats.Click
        CalcStationStats()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ApplyTableStyles()
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        ' Reset runs only when the user answers OK. Any other answer does nothing.
        Dim rVal = Data.modCommon.WarningMsg("Are you sure you want to reset the contents of all WRDB_ tables stored in the LSPC database?", "", Nothing, False, "WRDB Warning")
        If rVal = DialogResult.OK Then Reset()
    End Sub

    Private Sub btnSort_Click(sender As Object, e As EventArgs) Handles btnSort.Click
        ' Sorting moves rows, so the table styles are applied again afterwards to match the new
        ' row order.
        dgCrosstabProc.Sort(New ARowComparer(SortOrder.Ascending))
        ApplyTableStyles()
    End Sub

    ''' <summary>Calculate outliers.</summary>
    ''' <param name="stats">(required)The object containing the unfiltered statistics and the outlier they need to be compared to.</param>
    ''' <param name="source">(required)The outlier source. DataGrid or DataTable.</param>
    ''' <param name="AnnualStats">(optional)The annual stats used to filter extreme data points.</param>
    ''' <remarks>The calculated number outliers will be stored in 'stats.NumOutliers'.</remarks>
    Private Sub CalcStats(ByVal stats As clsStats, ByVal source As clsStats.enumSource, Optional ByRef AnnualStats As clsStats = Nothing)

        ' How many standard deviations away from average point is an outlier?
        Dim Outlier As Double = CDbl(txtOutlier.Text)
        ' Every result below (Min, Max, Avg, StdDev, NumOutliers, Source) is written through stat,
        ' which is the object the caller passed in.
        Dim stat = stats

        ' How many items are within the outlier?
        Dim NumWithinOutlier As Integer = 0
        Dim PrevNumWithinOutlier As Integer = 0

        ' Without AnnualStats the first pass uses the widest possible range, so every item counts
        ' on the first pass.
        Dim OutlierMin As Double = Double.MinValue
        Dim OutlierMax As Double = Double.MaxValue

        ' apply filter
        If Not AnnualStats Is Nothing Then
            With AnnualStats
                ' With AnnualStats the band comes from the annual mean and standard deviation. The
                ' loop condition then stops after a single pass.
                OutlierMin = .Avg - Outlier * .StdDev
                OutlierMax = .Avg + Outlier * .StdDev
            End With
        End If

        Dim Tries As Integer = 0

        Do
            ' PrevNumWithinOutlier holds the outlier count from the previous pass, not a count of
            ' items inside the band. The loop compares it with the new count to see whether the
            ' trimming has settled.
            PrevNumWithinOutlier = Tries
            Tries = 0

            ' Calculate statistics for non-ourlier data

            ' Reset stat values
            NumWithinOutlier = 0
            stat.Min = Double.MaxValue
            stat.Max = Double.MinValue
            ' Avg and AvgSqr hold running sums of x and x squared. Avg becomes a mean only when it
            ' is divided below.
            Dim Avg As Double = 0
            Dim AvgSqr As Double = 0

            ' Get average and number of items within outlier
            For Each dblData As Double In stat.Items
                If dblData >= OutlierMin And dblData <= OutlierMax Then
                    NumWithinOutlier += 1
                    Avg += dblData
                    AvgSqr += dblData * dblData
                    ' calc min and max
                    stat.Min = Math.Min(stat.Min, dblData)
                    stat.Max = Math.Max(stat.Max, dblData)
                End If
            Next

            ' When the band holds no items, Avg, Min and Max are set to 0 instead of being left at
            ' their sentinel starting values.
            If NumWithinOutlier = 0 Then
                ' no data within outlier
                stat.Avg = 0
                stat.Min = 0
                stat.Max = 0
            Else
                stat.Avg = Avg / NumWithinOutlier
            End If

            ' Get standard deviation
            If NumWithinOutlier <= 1 Then
                stat.StdDev = 0
            Else
                ' This is the sample variance n*Σx² − (Σx)² over n(n−1). For items 1, 2, 3 and 10
                ' with an outlier setting of 1, the first pass gives mean 4 and SD ≈ 4.08, so the
                ' band is about −0.08 to 8.08 and 10 is an outlier. The second pass uses 1, 2 and
                ' 3, giving mean 2 and SD 1. The band 1 to 3 again excludes only 10, so the count
                ' stays at 1 and the loop stops.
                stat.StdDev = Math.Sqrt((NumWithinOutlier * AvgSqr - Math.Pow(Avg, 2)) / (NumWithinOutlier * (NumWithinOutlier - 1)))
            End If

            ' Outliers are counted over all items, including those already left out of the band.
            ' With fewer than two items inside, SD is 0, so any item not equal to the mean counts
            ' as an outlier.
            OutlierMin = stat.Avg - Outlier * stat.StdDev
            OutlierMax = stat.Avg + Outlier * stat.StdDev
            For Each dblData As Double In stat.Items
                If dblData < OutlierMin Or dblData > OutlierMax Then Tries += 1
            Next
        Loop Until Tries = PrevNumWithinOutlier Or NumWithinOutlier = 2 Or Not AnnualStats Is Nothing

        stat.NumOutliers = Tries
        stat.Source = source

    End Sub

    Private Sub cbo_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboStationID.SelectedValueChanged, cboStatistic.SelectedValueChanged, cboStatType.SelectedValueChanged
        ' Any change to station, statistic or stat type recalculates the displayed station
        ' statistics.
        RefreshStationStats()
    End Sub

    Private Sub chkAddMissing_CheckedChanged(sender As Object, e As EventArgs)

        ' The maximum-missing settings and the outlier option depend on missing-value filling, so
        ' they are enabled only while it is checked.
        lblMaxMissing.Enabled = chkAddMissing.Checked
        txtMaxMissing.Enabled = chkAddMissing.Checked
        chkOutlier.Enabled = chkAddMissing.Checked
        CrossTabRawNeedsUpdate = True
    End Sub

    Private Sub chkOutlier_CheckedChanged(sender As Object, e As EventArgs) Handles chkOutlier.CheckedChanged

        lblOutlier.Enabled = chkOutlier.Checked
        txtOutlier.Enabled = chkOutlier.Checked
        ' Outlier settings affect only the processed crosstab, so the raw grid is not marked
        ' stale.
        CrossTabProcNeedsUpdate = True

    End Sub

    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs) Handles chkStairstep.CheckedChanged, chkAddMissing.CheckedChanged

        ' Stair-step and add-missing change how the raw rows are built, so the raw crosstab must
        ' be regenerated.
        CrossTabRawNeedsUpdate = True
    End Sub

    Private Function CreateCrossTabProc() As Boolean

        Try

            ' Display progress message
            MainForm.WriteProgress("Preparing processed data crosstab...", False)
            ' The wait cursor and the disabled tab control are restored in the Finally block,
            ' whether the build succeeds, fails or returns early.
            Windows.Forms.Application.UseWaitCursor = True

            ' Show data
            TabMain.Enabled = False

            If CrossTabRawNeedsUpdate Then CreateCrossTabRaw()

            With dgCrosstabProc

                .SuspendLayout()
                ' The grid is hidden and its layout suspended while rows are rebuilt, so it does
                ' not repaint for each cell.
                .Visible = False

                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = True
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False

                .Rows.Clear()
                .Columns.Clear()

                ' Add columns
                For Each col As DataGridViewColumn In dgCrosstabRaw.Columns
                    ' The columns are cloned so that the processed grid keeps the raw grid's
                    ' names, value types and formats without sharing column objects.
                    dgCrosstabProc.Columns.Add(col.Clone)
                Next

                ' Add Rows
                For RowIndex As Integer = 0 To dgCrosstabRaw.RowCount - 2
                    .Rows.Add()
                    For ColIndex As Integer = 0 To dgCrosstabRaw.ColumnCount - 1
                        .Item(ColIndex, RowIndex).Value = dgCrosstabRaw.Item(ColIndex, RowIndex).Value
                    Next
                Next

                .Columns(3).DefaultCellStyle.Format = Data.modCommon.MyDateFormat

                ' formatting
                For i As Integer = 0 To .Columns.Count - 1
                    .Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                    ' Columns from index 5 onward (Flow and every Conc/Load column) are numeric
                    ' and shown right-aligned with three decimals.
                    If i >= 5 Then
                        .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Columns(i).DefaultCellStyle.Format = "N3"
                    End If

                    ' display progress message
                    MainForm.WriteProgress("Preparing table...", i, .Columns.Count - 1, False)

                Next

                .ReadOnly = False
                ' The six leading columns (SubBasin through Flow) stay in view while the analyte
                ' columns scroll horizontally.
                .Columns(0).Frozen = True
                .Columns(1).Frozen = True
                .Columns(2).Frozen = True
                .Columns(3).Frozen = True
                .Columns(4).Frozen = True
                .Columns(5).Frozen = True

                'Hide the Station Id
                .Columns("Station_ID").Visible = False

                ' hide all analyte columns
                For i = 6 To .ColumnCount - 1
                    .Columns(i).Visible = False
                Next

                ' Show Samples is selected and that station has data and date is selected (date likely will not be selected)
                For i1 As Integer = 2 To dgStations.ColumnCount - 1
                    Dim SampleIsSelected As Boolean = False
                    For i2 As Integer = 0 To dgStations.RowCount - 1
                        If CBool(Data.modCommon.TestNull(dgStations.Item(i1, i2).Value, False)) Then
                            SampleIsSelected = True
                            Exit For
                        End If
                    Next

                    If SampleIsSelected Then
                        For i2 As Integer = 5 To .ColumnCount - 1
                            ' Headers are normalised by turning dashes and spaces into underscores
                            ' before the prefix match. For example, with a Stations header "TP",
                            ' both "TP-Conc" and "TP-Load" become visible.
                            If .Columns(i2).HeaderText.Replace("-", "_").Replace(" ", "_").StartsWith(dgStations.Columns(i1).HeaderText) Then .Columns(i2).Visible = True
                        Next
                    End If
                Next


                ApplyTableStyles()

                .Visible = True
                .ResumeLayout(True)

                .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                .FirstDisplayedScrollingRowIndex = 0

            End With

            ' A fresh build clears both flags, so the next Preview neither warns nor rebuilds
            ' unless settings or edits change.
            CrossTabProcNeedsUpdate = False
            CrossTabProcModified = False

            Return True

        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
            Return False
        Finally

            TabMain.Enabled = True
            Windows.Forms.Application.UseWaitCursor = False
            MainForm.WriteProgress()

        End Try

    End Function

    Private Function CreateCrossTabRaw() As Boolean

        Try

            ' The inner Try restores the cursor, tab control and progress bar. The outer Try makes
            ' sure dgSummary is refreshed on every exit path, including validation failures and
            ' cancellation.
            Try

                ' Display progress message
                MainForm.WriteProgress("Preparing raw data crosstab...", False)
                Windows.Forms.Application.UseWaitCursor = True

                ' Show data
                TabMain.Enabled = False

                ' get station ids and load subbasin mapping
                Dim StationSubbasinMap As New Dictionary(Of String, Integer)
                For Each row As DataRow In dsLSPC.Tables("WRDB_Stations").Rows

                    Dim stationId = row("Station_ID")
                    ' Any empty or repeated station ID stops the build with a warning before any
                    ' grid changes are made.
                    If IsDBNull(stationId) OrElse String.IsNullOrEmpty(stationId) OrElse StationSubbasinMap.ContainsKey(CStr(stationId)) Then
                        Data.modCommon.WarningMsg("Each row on the Stations tab must have a unique Station ID entered.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If

                    If Not IsDBNull(row("Subbasin")) Then StationSubbasinMap.Add(CStr(row("Station_ID")), CInt(row("Subbasin")))

                Next

                ' load pcode mappings
                Dim pcodeMap As New Dictionary(Of String, String)
                For Each row As DataRow In dsLSPC.Tables("WRDB_PCodes").Rows

                    ' Check Parm Conc
                    Dim pcode_conc = row("PCode_Conc")
                    If Not IsDBNull(pcode_conc) AndAlso Not String.IsNullOrEmpty(pcode_conc) Then
                        If pcodeMap.ContainsKey(pcode_conc) Then
                            Data.modCommon.WarningMsg("Each non-empty row on the PCodes tab must have a unique PCode entered.", "", Nothing, False, "WRDB Warning")
                            Return False
                        Else
                            pcodeMap.Add(pcode_conc, row("Parm") & "-Conc")
                        End If
                    End If

                    ' Check Parm Load
                    Dim pCode_Load = row("PCode_Load")
                    If Not IsDBNull(pCode_Load) AndAlso Not String.IsNullOrEmpty(pCode_Load) Then
                        If pcodeMap.ContainsKey(pCode_Load) Then
                            Data.modCommon.WarningMsg("Each non-empty row on the PCodes tab must have a unique PCode entered.", "", Nothing, False, "WRDB Warning")
                            Return False
                        Else
                            pcodeMap.Add(pCode_Load, row("Parm") & "-Load")
                        End If
                    End If

                Next

                With dgCrosstabRaw

                    .SuspendLayout()
                    .Visible = False

                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

                    .AllowUserToAddRows = True
                    .AllowUserToDeleteRows = True
                    .AllowUserToResizeColumns = False
                    .AllowUserToResizeRows = False

                    .Rows.Clear()
                    .Columns.Clear()

                    ' Add columns
                    .ColumnCount = dsLSPC.Tables("WRDB_PCodes").Rows.Count * 2 + 6

                    ' Main columns
                    For i = 0 To 5
                        With .Columns(i)
                            ' Choose is 1-based, hence i + 1. Each header is also used as the
                            ' column name, so later code can reach cells by name, such as
                            ' "Station_ID", "Date_Time" and the pcodeMap values.
                            .HeaderText = Choose(i + 1, "SubBasin", "Station_ID", "Permit", "Outfall", "Date_Time", "Flow")
                            .Name = .HeaderText
                            Select Case i
                                Case 4
                                    .ValueType = GetType(DateTime)
                                    .DefaultCellStyle.Format = Data.modCommon.MyDateFormat
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                Case 5
                                    .ValueType = GetType(Double)
                                    .DefaultCellStyle.Format = "N2"
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                Case Else
                                    .ValueType = GetType(String)
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            End Select
                        End With
                    Next

                    ' PCode columns
                    Dim ColIndex As Integer = 6
                    For i1 = 0 To dsLSPC.Tables("WRDB_PCodes").Rows.Count - 1
                        Dim pcode As String = dsLSPC.Tables("WRDB_PCodes").Rows(i1).Item("Parm")
                        For i2 = 1 To 2
                            With .Columns(ColIndex)
                                .HeaderText = pcode & Choose(i2, "-Conc", "-Load")
                                .Name = .HeaderText
                                .ValueType = GetType(Double)
                                .DefaultCellStyle.Format = "N3"
                            End With
                            ColIndex += 1
                        Next
                    Next

                    .Columns("Station_ID").Visible = False
                    ' Adding rows by code is turned off during the build, so RowCount − 1 is
                    ' always the last data row rather than the new-row placeholder. It is turned
                    ' back on after all rows are added.
                    .AllowUserToAddRows = False

                    ' selected stations
                    Dim Stations As String = ""
                    For Each kvp In StationSubbasinMap
                        If Stations <> "" Then Stations &= ","
                        ' Single quotes are doubled to build SQL string literals. For example,
                        ' AB'C becomes 'AB''C'.
                        Stations &= String.Format("'{0}'", kvp.Key.Replace("'", "''"))
                    Next

                    ' Create query string
                    Dim query As String
                    If chkStairstep.Checked Then
                        ' Stair-step mode groups by month, so each result row holds the average
                        ' Result for one station, month and code, in the order of the month's
                        ' earliest date.
                        query = String.Format("Select Station_ID, " & vbNewLine &
                                              "{0}, " & vbNewLine &
                                              "PCode, " & vbNewLine &
                                              "{1} " & vbNewLine &
                                              "FROM {2} " & vbNewLine &
                                              "WHERE Date_Time BETWEEN {3} AND {4} " & vbNewLine &
                                              "AND Station_ID IN ({5}) " & vbNewLine &
                                              "GROUP BY Station_ID, {6}, PCode " & vbNewLine &
                                              "ORDER BY Station_ID, {7}, PCode",
                                              Project.DB.SQLDateFormat("Date_Time", Data.clsDB.enumDateFormat.MM01YYYY),
                                              Project.DB.SQLAvgRound("Result"),
                                              Data.clsProject.SelectedData,
                                              Project.DB.SQLDateTime(dtStartDate.Value),
                                              Project.DB.SQLDateTime(dtEndDate.Value),
                                              Stations,
                                              Project.DB.SQLDateFormat("Date_Time", Data.clsDB.enumDateFormat.MM01YYYY), "MIN(Date_Time)")
                    Else
                        query = String.Format("Select Station_ID, " & vbNewLine &
                                              "Date_Time, " & vbNewLine &
                                              "PCode, " & vbNewLine &
                                              "{0} " & vbNewLine &
                                              "FROM {1} " & vbNewLine &
                                              "WHERE Date_Time BETWEEN {2} AND {3} " & vbNewLine &
                                              "AND Station_ID IN ({4}) " & vbNewLine &
                                              "GROUP BY Station_ID, Date_Time, PCode ORDER BY Station_ID, Date_Time, PCode",
                                              Project.DB.SQLAvgRound("Result"),
                                              Data.clsProject.SelectedData,
                                              Project.DB.SQLDateTime(dtStartDate.Value),
                                              Project.DB.SQLDateTime(dtEndDate.Value),
                                              Stations)
                    End If

                    ' The query is wrapped in a COUNT only to find the total used by the progress
                    ' bar.
                    Dim sql_cnt = String.Format("Select COUNT(*) FROM ({0}) AS CNT", query)
                    Dim NumRecords As Integer = CInt(Project.DB.ExecuteScalar(sql_cnt))

                    ' execute reader
                    Using _DB As System.Data.Common.DbConnection = Project.DB.CreateConnection

                        _DB.Open()

                        Using rs As System.Data.Common.DbDataReader = Project.DB.ExecuteReader(query, _DB)

                            If rs Is Nothing Then Return False

                            ' The results are ordered by station, date and PCode, so all values
                            ' for one station and date arrive together. PrevData detects when a
                            ' new grid row is needed.
                            Dim PrevData As String = ""
                            Dim RecordsProcessed As Integer = 0
                            Do While Not rs Is Nothing AndAlso rs.HasRows AndAlso rs.Read
                                Dim station As String = rs.GetString(0) ' station
                                Dim dt As Date = CDate(rs.GetValue(1)) ' Date_Time

                                If StationSubbasinMap.ContainsKey(station) Then

                                    ' split station into Permit and Outfall
                                    Dim Subbasin As String = StationSubbasinMap.Item(station)
                                    ' An ID like "P12+3" is split into Permit "P12" and Outfall
                                    ' "3". An ID without "+" keeps the whole ID as Permit and gets
                                    ' Outfall "1".
                                    Dim Permit As String = station
                                    Dim Outfall As String = ""
                                    If station.Contains("+") Then
                                        Permit = station.Split("+")(0)
                                        Outfall = station.Split("+")(1)
                                    Else
                                        Outfall = "1"
                                    End If

                                    ' get previous row and the station
                                    Dim RowPrev As DataGridViewRow = Nothing
                                    Dim StationPrev As String = ""
                                    If dgCrosstabRaw.RowCount > 0 Then
                                        RowPrev = dgCrosstabRaw.Rows(dgCrosstabRaw.RowCount - 1)
                                        StationPrev = RowPrev.Cells("Station_ID").Value
                                    End If

                                    ' stair-step dates if needed
                                    If station <> StationPrev And chkStairstep.Checked And chkAddMissing.Checked Then
                                        If dgCrosstabRaw.RowCount > 0 Then
                                            Dim DateTimePrev As Date = CDate(RowPrev.Cells("Date_Time").Value) ' Date_Time
                                            ' The loop adds months while the last date is at least
                                            ' a month before the end date. For example, with the
                                            ' last row on March 1 and an end date of June 15,
                                            ' April 1, May 1 and June 1 are added. Padded rows
                                            ' carry only the five identifying values, so their
                                            ' data cells stay empty.
                                            Do While DateTimePrev <= dtEndDate.Value.AddMonths(-1)
                                                DateTimePrev = DateTimePrev.AddMonths(1)
                                                dgCrosstabRaw.Rows.Add(RowPrev.Cells("Subbasin").Value,
                                                                        RowPrev.Cells("Station_ID").Value,
                                                                        RowPrev.Cells("Permit").Value,
                                                                        RowPrev.Cells("Outfall").Value,
                                                                        DateTimePrev.ToString(Data.modCommon.MyDateTimeFormat))
                                            Loop
                                        End If

                                        Dim DateTime As Date = dt
                                        ' idx is taken before any inserts, so each earlier month
                                        ' lands at the same position, above the month inserted
                                        ' before it.
                                        Dim idx As Integer = dgCrosstabRaw.RowCount
                                        ' Each row is inserted at the top of this station's rows,
                                        ' so the months end up ascending. First data in April with
                                        ' a January start inserts March, February and January,
                                        ' giving January through March above April.
                                        Do While DateTime >= dtStartDate.Value.AddMonths(1)
                                            DateTime = DateTime.AddMonths(-1)
                                            dgCrosstabRaw.Rows.Insert(idx, Subbasin, station, Permit, Outfall, DateTime.ToString(Data.modCommon.MyDateTimeFormat))
                                        Loop

                                    End If

                                    ' equate dates to include in data column (e.g. discrete)
                                    Dim CurrData As String = String.Format("{0}   {1}", station, dt)
                                    ' A new row is added only when the station or date changes.
                                    ' Further PCodes for the same pair fill the row added last,
                                    ' which in stair-step mode comes after the padding rows.
                                    If CurrData <> PrevData Then
                                        dgCrosstabRaw.Rows.Add(Subbasin, station, Permit, Outfall, dt.ToString(Data.modCommon.MyDateTimeFormat))
                                    End If

                                    ' set date
                                    Dim PCode As String = rs.GetString(2).Replace(" ", "_").Replace(",", "_") ' pcode
                                    ' The flow code is compared with the PCode after spaces and
                                    ' commas are replaced by underscores. A code can fill both
                                    ' Flow and its mapped Conc/Load column.
                                    If PCode = cboFlowPCode.Text Then dgCrosstabRaw.Rows(dgCrosstabRaw.RowCount - 1).Cells("Flow").Value = rs.GetValue(3)
                                    If pcodeMap.ContainsKey(PCode) Then dgCrosstabRaw.Rows(dgCrosstabRaw.RowCount - 1).Cells(pcodeMap(PCode)).Value = rs.GetValue(3)

                                    PrevData = CurrData

                                    ' display progress
                                    RecordsProcessed += 1
                                    MainForm.WriteProgress("Creating crosstab...", RecordsProcessed, NumRecords, True)

                                    ' has user requested to cancel?
                                    If Cancellation.IsCancellationRequested Then
                                        Return False
                                    End If

                                End If

                            Loop

                        End Using

                    End Using

                    ' complete the stair-step loops for the last row
                    If dgCrosstabRaw.RowCount > 0 And chkStairstep.Checked And chkAddMissing.Checked Then
                        Dim RowPrev As DataGridViewRow = dgCrosstabRaw.Rows(dgCrosstabRaw.RowCount - 1)
                        Dim StationPrev As String = RowPrev.Cells("Permit").Value
                        Dim DateTimePrev As Date = CDate(RowPrev.Cells("Date_Time").Value) ' Date_Time
                        Do While DateTimePrev <= dtEndDate.Value.AddMonths(-1)

                            DateTimePrev = DateTimePrev.AddMonths(1)
                            dgCrosstabRaw.Rows.Add(RowPrev.Cells("Subbasin").Value,
                                                   RowPrev.Cells("Station_ID").Value,
                                                   RowPrev.Cells("Permit").Value,
                                                   RowPrev.Cells("Outfall").Value,
                                                   DateTimePrev.ToString(Data.modCommon.MyDateTimeFormat))
                        Loop
                    End If

                    ' Go through and double check that no months are missing between rows of the same station
                    If chkStairstep.Checked And chkAddMissing.Checked Then
                        ' The walk goes from the bottom up, so months inserted above a row do not
                        ' shift rows that are still to be checked. For example, same-station rows
                        ' for January and April get March and then February inserted above April.
                        For RowIndex As Integer = dgCrosstabRaw.RowCount - 1 To 1 Step -1
                            If dgCrosstabRaw.Item("Station_ID", RowIndex).Value = dgCrosstabRaw.Item("Station_ID", RowIndex - 1).Value Then
                                Dim DateTime As Date = dgCrosstabRaw.Item("Date_Time", RowIndex).Value
                                Dim DateTimePrev As Date = dgCrosstabRaw.Item("Date_Time", RowIndex - 1).Value
                                Do While DateTime > DateTimePrev.AddMonths(1)
                                    DateTime = DateTime.AddMonths(-1)
                                    dgCrosstabRaw.Rows.Insert(RowIndex,
                                                              dgCrosstabRaw.Item("Subbasin", RowIndex).Value,
                                                              dgCrosstabRaw.Item("Station_ID", RowIndex).Value,
                                                              dgCrosstabRaw.Item("Permit", RowIndex).Value,
                                                              dgCrosstabRaw.Item("Outfall", RowIndex).Value,
                                                              DateTime.ToString(Data.modCommon.MyDateTimeFormat))
                                Loop
                            End If
                        Next
                    End If

                    ' Adding rows is turned back on, so the grid shows its placeholder row again.
                    ' CreateCrossTabProc relies on that row being present when it stops one row
                    ' short.
                    .AllowUserToAddRows = True

                    .Columns(3).DefaultCellStyle.Format = Data.modCommon.MyDateFormat

                    ' formatting
                    For i As Integer = 0 To .Columns.Count - 1
                        .Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                        If i >= 4 Then
                            .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .Columns(i).DefaultCellStyle.Format = "N3"
                        End If

                        ' display progress message
                        MainForm.WriteProgress("Preparing table...", i, .Columns.Count - 1, False)
                    Next

                    .ReadOnly = False
                    .Columns(0).Frozen = True
                    .Columns(1).Frozen = True
                    .Columns(2).Frozen = True
                    .Columns(3).Frozen = True
                    .Columns(4).Frozen = True

                    ' hide all analyte columns
                    For i = 6 To .ColumnCount - 1
                        .Columns(i).Visible = False
                    Next

                    ' Show Samples is selected and that station has data and date is selected (date likely will not be selected)
                    For i1 As Integer = 2 To dgStations.ColumnCount - 1
                        Dim SampleIsSelected As Boolean = False
                        For i2 As Integer = 0 To dgStations.RowCount - 1
                            If CBool(Data.modCommon.TestNull(dgStations.Item(i1, i2).Value, False)) Then
                                SampleIsSelected = True
                                Exit For
                            End If
                        Next

                        If SampleIsSelected Then
                            For i2 As Integer = 5 To .ColumnCount - 1
                                If .Columns(i2).HeaderText.Replace("-", "_").Replace(" ", "_").StartsWith(dgStations.Columns(i1).HeaderText) Then .Columns(i2).Visible = True
                            Next
                        End If

                    Next

                    .Visible = True
                    .ResumeLayout(True)

                    .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                    .FirstDisplayedScrollingRowIndex = 0

                    ' A new raw crosstab makes the processed copy out of date, so the processed
                    ' grid is rebuilt on the next Preview.
                    CrossTabRawNeedsUpdate = False
                    CrossTabProcNeedsUpdate = True

                End With

                ' Station statistics are recalculated from the new raw grid before success is
                ' reported.
                CalcStationStats()
                Return True

            Catch ex As Exception
                WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
                Return False
            Finally

                TabMain.Enabled = True
                Windows.Forms.Application.UseWaitCursor = False
                MainForm.WriteProgress()
            End Try

        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
            Return False
        Finally
            ' This runs after both the success and the failure paths.
            dgSummary.Refresh()
        End Try

    End Function

End Class
