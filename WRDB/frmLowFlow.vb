' Computes an annual low-flow (or high-flow) series from one station's daily values and writes it
' to a chosen working table, inside a transaction that is committed only when the user confirms.
' The load handler fills the pick lists and restores saved settings. Pressing Next moves to the
' results tab and calls CalcLowFlow, which reads the selected records, removes sub-daily steps,
' fills or counts gaps, builds a centered moving average, picks one extreme per year within a
' month window and computes plotting positions. The daily, moving-average and annual lists and the
' open DataTable are fields shared by CalcLowFlow, the virtual grid's CellValueNeeded handler and
' btnCalc_Click, where Finish commits and journals the records or rolls them back.
Imports WRDB.Controls
Imports WRDB.Data

Public Class frmLowFlow
    ''' <summary>
    ''' Held open across calls: CalcLowFlow leaves a transaction pending on it, and btnCalc_Click
    ''' later commits or rolls it back.
    ''' </summary>
    Private DataTable As clsDataTable
    ''' <summary>
    ''' Wrappers around the five result grids, created in the load handler; they must exist before
    ''' CalcLowFlow runs.
    ''' </summary>
    Private dgvDaily, dgvMissing, dgvDeleted, dgvAnnual, dgvPlotting As DGVEditor
    ''' <summary>
    ''' lstDataRecord holds the cleaned daily records and lstMovingAvg one average at the same index
    ''' for each of them, which the virtual daily grid relies on; lstAnnualSeries holds the same
    ''' record objects picked out of lstMovingAvg as yearly extremes.
    ''' </summary>
    Dim lstDataRecord, lstMovingAvg, lstAnnualSeries As List(Of clsDataRecord)
    ''' <summary>
    ''' Resolved output table name, reused to reopen the table and to journal after commit.
    ''' </summary>
    Dim TableName As String

    ''' <summary>
    ''' Runs the whole analysis and returns True only when the annual series has been inserted into
    ''' an uncommitted transaction; each False path inside the inner Try rolls that transaction
    ''' back, and the callers then return to the first tab.
    ''' </summary>
    Friend Function CalcLowFlow() As Boolean
        Try
            ' Blocks tab switching while calculating; the inner Finally turns it back on.
            Me.TabMain.Enabled = False

            dgDaily.Rows.Clear()
            dgMissing.Rows.Clear()
            dgDeleted.Rows.Clear()
            dgAnnual.Rows.Clear()
            dgPlotting.Rows.Clear()

            Application.UseWaitCursor = True
            ' Lets the wait cursor and the cleared grids paint before the queries start.
            Application.DoEvents()

            'Retrieve all the daily values within the specified date range
            DataTable = New clsDataTable(Project, clsProject.TempData)
            Dim StationID, sqlCCodeIn, PCode, CCode, sqlCCode As String
            Dim Count As Integer

            sqlCCodeIn = Project.GetPickList(cboCCodeIn)
            ' The pick value <NULL> in any letter case becomes an IS NULL test; any other code
            ' becomes a quoted equality with its embedded quotes doubled.
            If sqlCCodeIn.ToUpper = "<NULL>" Then sqlCCodeIn = "IS NULL" Else sqlCCodeIn = "= '" & EscapeQuotes(sqlCCodeIn) & "'"
            If sqlCCodeIn.StartsWith("(Create") Then
                WarningMsg("You must select a valid CCode before continuing.", "", Nothing, False, "WRDB Warning")
                Return False
            End If

            Dim StationList As List(Of String)
            ' The analysis works on one station only, so the distinct Station_ID values matching
            ' the input codes, the date range and this user's selections must number exactly one.
            StationList = Me.DataTable.SelectDistinctRecords("Station_ID", String.Format("PCode='{0}' AND CCode {1} AND Date_Time BETWEEN {2} AND {3} AND Selected_By='{4}'", EscapeQuotes(Project.GetPickList(cboPCodeIn)), sqlCCodeIn, Project.DB.SQLDateTime(txtMinDate.Text), Project.DB.SQLDateTime(txtMaxDate.Text), EscapeQuotes(ApplicationSettings.UserName)))
            If StationList Is Nothing OrElse StationList.Count = 0 Then
                WarningMsg("There are no selected records having the PCode and CCode within the date range that you specified.", "", Nothing, False, "WRDB Warning")
                Return False
            ElseIf StationList.Count > 1 Then
                WarningMsg("There was more than one Station ID matching the PCode and CCode within the date range that you specified.", "", Nothing, False, "WRDB Warning")
                Return False
            End If
            StationID = StationList(0)

            ' Sorted by Date_Time, which the gap scan below depends on, since it compares each
            ' record with the one before it.
            lstDataRecord = DataTable.SelectRecords(String.Format("PCode='{0}' AND CCode {1} AND Date_Time BETWEEN {2} AND {3} AND Station_ID='{4}' AND Selected_By='{5}'", EscapeQuotes(Project.GetPickList(cboPCodeIn)), sqlCCodeIn, Project.DB.SQLDateTime(txtMinDate.Text), Project.DB.SQLDateTime(txtMaxDate.Text), EscapeQuotes(StationID), EscapeQuotes(ApplicationSettings.UserName)), "Date_Time")
            DataTable.Close()

            'Verify that this TableName is appropriate
            TableName = Me.cboTableName.Text
            ' Choosing "(Current Table)" uses the active browser's table instead of the item's text.
            If Me.cboTableName.Text = "(Current Table)" Then TableName = ActiveBrowser.FullTableName
            ' Stops if the chosen table fails the structure check; no transaction has begun at
            ' this point.
            If Not MainForm.CheckDataTableStructure(TableName, Nothing) Then
                Return False
            End If

            DataTable = New clsDataTable(Project, TableName)
            PCode = Project.GetPickList(cboPCodeOut)
            CCode = Project.GetPickList(cboCCodeOut)
            If CCode.StartsWith("(Create") Then
                WarningMsg("You must select a valid CCode before continuing.", "", Nothing, False, "WRDB Warning")
                Return False
            End If

            'Now check whether there are existing records with this PCode and CCode
            sqlCCode = ""
            ' For output, <NULL> is stored as an empty CCode on the new records, while the count
            ' and delete queries test IS NULL.
            If CCode.ToUpper = "<NULL>" Then
                CCode = ""
                sqlCCode = " IS NULL"
            Else
                sqlCCode = String.Format("='{0}'", EscapeQuotes(CCode))
            End If
            Count = DataTable.GetCount(String.Format("PCode='{0}' AND CCode{1}", EscapeQuotes(PCode), sqlCCode))
            ' Deletions and inserts from here on stay pending until Finish commits them or a
            ' failure or cancel rolls them back.
            DataTable.BeginTransaction()
            If Count > 0 Then
                Dim r As DialogResult
                ' Yes deletes the matching records first, No keeps them and adds the new ones
                ' beside them, and Cancel rolls back and stops.
                r = MessageBox.Show(StringFormat("Before computing all values, do you want to delete all {0} existing records in this Working table that have the specified PCode ({1}) and CCode ({2})?", Count, PCode.Trim, CCode.Trim), "Calculate Low Flow", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If r = DialogResult.Cancel Then
                    DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                    Return False
                ElseIf r = DialogResult.Yes Then
                    DataTable.DeleteRecords(String.Format("PCode='{0}' AND CCode{1}", EscapeQuotes(PCode), sqlCCode))
                End If
            End If

            Try
                ' The month pickers are zero-based, so index 0 is month 1 and index 11 is month
                ' 12.
                Dim FirstMonth As Integer = cboFirstMonth.SelectedIndex + 1
                Dim LastMonth As Integer = cboLastMonth.SelectedIndex + 1

                'First go through the daily records; identify all missing values
                Dim MissingCount As Integer = 0
                Dim DeletedCount As Integer = 0
                Dim AvgValue As Double
                Dim AvgValueIndex As Integer

                'Scan and insert missing values and delete non-daily time step values
                MainForm.WriteProgress("Scanning for missing data...", ProgressBarStyle.Marquee, False)
                dgvMissing.SetHeadings("Date~" & IIf(cboMissingValues.SelectedIndex = 0, "Inserted|Value", "No. Missing|Days"), True, 0, False)
                Dim i As Integer = 1
                ' Fewer than two records leaves no interval to test, so the transaction is rolled
                ' back at once.
                If lstDataRecord.Count <= 1 Then DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True) : Return False

                ' Walks the ordered list comparing each record with its predecessor; i advances
                ' only when the current record is kept, because a deletion shifts the next record
                ' into position i and an insertion places the new day there.
                Do
                    Dim d1, d2 As Date
                    Dim v1, v2 As Double
                    'd2 is date of previous record; d1 of current
                    d1 = CDate(lstDataRecord(i).DateTime)
                    d2 = CDate(lstDataRecord(i - 1).DateTime)
                    'v1 is value of current record; v2 of previous
                    v1 = CDbl(lstDataRecord(i).Result)
                    v2 = CDbl(lstDataRecord(i - 1).Result)
                    Dim span As TimeSpan = d1.Subtract(d2)
                    Dim hours As Double = span.TotalHours
                    ' A step shorter than 24 hours, with a 0.001-hour tolerance, removes the
                    ' current record, and the next one is then compared with the same predecessor;
                    ' records at 00:00 and 12:00 on one day lose the 12:00 value.
                    If (hours < 24 - 0.001) Then
                        dgvDeleted.AddRowItems(d1, v1)
                        lstDataRecord.RemoveAt(i)
                        DeletedCount += 1
                    Else
                        If hours > 24 + 0.001 Then
                            MissingCount += 1
                            If cboMissingValues.SelectedIndex = 0 Then
                                ' AvgValue is the mean of the two values around the gap and is
                                ' kept for every day inserted into it, since it is reset only
                                ' after a normal 24-hour step. Example: 10 on day 1 and 20 on day
                                ' 4 give 15 for day 2; day 4 against the new day 2 (48 hours) adds
                                ' 15 for day 3; day 4 against day 3 is then exactly 24 hours and
                                ' resets AvgValue.
                                If AvgValue = 0 Then AvgValue = (v2 + v1) / 2.0
                                d1 = d2.AddDays(1)
                                v1 = AvgValue
                                dgvMissing.AddRowItems(d1, v1)

                                Dim newRec As clsDataRecord
                                newRec = lstDataRecord(i - 1)
                                ' The filler copies station, PCode and CCode from its predecessor
                                ' and sits at index i, so it becomes the predecessor on the next
                                ' pass.
                                lstDataRecord.Insert(i, New clsDataRecord(newRec.StationID, d1, newRec.PCode, v1, newRec.CCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                            Else
                                ' In ignore mode nothing is inserted; the grid shows the days
                                ' missing, so a 72-hour step gives 3 - 1 = 2.
                                dgvMissing.AddRowItems(d1, (d1.Subtract(d2)).TotalDays - 1)
                            End If
                        Else
                            AvgValue = 0
                        End If
                        ' A False return from WriteProgress is treated as a cancel request.
                        If Not MainForm.WriteProgress(i, lstDataRecord.Count - 1, "Scanning for missing data...", ProgressBarStyle.Blocks, True) Then
                            DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                            Return False
                        End If
                        i += 1
                    End If
                Loop While i <= lstDataRecord.Count - 1

                'Next calculate the moving average
                MainForm.WriteProgress("Computing moving averages...", ProgressBarStyle.Marquee, False)
                lstMovingAvg = New List(Of clsDataRecord)
                Dim NumDays As Integer = CInt(Me.cboNumDays.Text)

                For i = 0 To lstDataRecord.Count - 1
                    Dim avg As Double = 0
                    Dim Count1 As Integer = 0
                    ' Centered window: it starts NumDays \ 2 records before i and spans NumDays
                    ' records, clipped to the list bounds, so the ends average fewer values. With
                    ' NumDays 7 and i = 10 the window is 7..13; at i = 0 it is 0..3, four values.
                    ' An even NumDays such as 4 at i = 10 gives 8..11. The window counts records,
                    ' not calendar days, so it matches days only when no gaps were left unfilled.
                    Dim p1 As Integer = i - NumDays \ 2
                    For j = Math.Max(0, p1) To Math.Min(lstDataRecord.Count - 1, p1 + NumDays - 1)
                        avg += lstDataRecord(j).Result
                        Count1 += 1
                    Next
                    Dim r As clsDataRecord = lstDataRecord(i)
                    ' Averages carry no CCode; codes are set only on the records chosen for the
                    ' annual series.
                    lstMovingAvg.Add(New clsDataRecord(r.StationID, r.DateTime, r.PCode, avg / Count1, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                    If Not MainForm.WriteProgress(i, lstDataRecord.Count - 1, "Computing moving averages...", ProgressBarStyle.Blocks, True) Then
                        DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                        Return False
                    End If
                Next i

                'Next create the annual series from the moving averages
                MainForm.WriteProgress("Computing annual series...", ProgressBarStyle.Marquee, False)
                ' FirstIndex becomes the first record dated the 1st of FirstMonth, and LastIndex
                ' the last record dated the final day of LastMonth, searched back no further than
                ' FirstIndex; together they bound whole analysis years.
                Dim FirstIndex As Integer = -1, LastIndex As Integer = -1
                For i = 0 To lstMovingAvg.Count - 1
                    Dim d As Date = CDate(lstMovingAvg.Item(i).DateTime)
                    If d.Month = FirstMonth And d.Day = 1 Then
                        FirstIndex = i
                        Exit For
                    End If
                Next
                For i = lstMovingAvg.Count - 1 To Max(FirstIndex, 0) Step -1
                    Dim d As Date = CDate(lstMovingAvg.Item(i).DateTime)
                    If d.Month = LastMonth And d.Day = DateTime.DaysInMonth(d.Year, d.Month) Then
                        LastIndex = i
                        Exit For
                    End If
                Next

                If FirstIndex = -1 Or LastIndex = -1 Then
                    WarningMsg("Less than one year of data is available, unable to perform low flow analysis.", "", Nothing, False, "WRDB Warning")
                    DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                    Return False
                End If

                Dim R3 As DialogResult

                ' If the data begin before the first full-year start, Yes includes that partial
                ' leading year by starting at index 0, No drops it and Cancel aborts; the trailing
                ' year below is handled the same way.
                If FirstIndex > 0 Then
                    R3 = MessageBox.Show(String.Format("The first record available in the first year of data is {0:d}; do you want to include this year in the annual series even though some data are missing?", lstDataRecord(0).DateTime), "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    If R3 = DialogResult.Cancel Then
                        DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                        Return False
                    ElseIf R3 = DialogResult.Yes Then
                        FirstIndex = 0
                    End If
                End If

                ' lstDataRecord and lstMovingAvg have the same length, so this compares against
                ' the last moving-average index.
                If LastIndex < lstDataRecord.Count - 1 Then
                    R3 = MessageBox.Show(String.Format("The last record available in the last year of data is {0:d}; do you want to include this year in the annual series even though some data are missing?", lstDataRecord(lstDataRecord.Count - 1).DateTime), "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    If R3 = DialogResult.Cancel Then
                        DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                        Return False
                    ElseIf R3 = DialogResult.Yes Then
                        LastIndex = lstDataRecord.Count - 1
                    End If
                End If

                Dim FirstYear As Integer = 0
                Dim LastYear As Integer = 0


                FirstYear = CDate(lstMovingAvg.Item(FirstIndex).DateTime).Year
                ' When the window wraps past the year end (FirstMonth greater than LastMonth, as
                ' in an October to September setting), months from FirstMonth onward count toward
                ' the next year, so a start in October of year Y gives FirstYear Y + 1.
                If FirstMonth > LastMonth And CDate(lstMovingAvg.Item(FirstIndex).DateTime).Month >= FirstMonth Then FirstYear += 1
                LastYear = CDate(lstMovingAvg.Item(LastIndex).DateTime).Year

                lstAnnualSeries = New List(Of clsDataRecord)
                Dim Year As Integer = FirstYear, ExtremeValue As Double
                ' Extract type index 0 searches for minima, so the running extreme starts at the
                ' largest double; otherwise it searches for maxima and starts at the smallest.
                If cboExtractType.SelectedIndex = 0 Then
                    ExtremeValue = Double.MaxValue
                Else
                    ExtremeValue = Double.MinValue
                End If
                ' Static, so the zero-value warning appears at most once per form instance.
                Static Message1 As Boolean = False

                ' For each record in the bounds, a year is first closed when the shifted year of
                ' the current date passes Year or at LastIndex, and then the current record is
                ' tested as a candidate extreme.
                For i = FirstIndex To LastIndex
                    Dim d1 As Date = CDate(lstMovingAvg.Item(i).DateTime)
                    Dim v1 As Double = CDbl(lstMovingAvg(i).Result)
                    'Check if it is the end of the year - if so add the 
                    'minimum (or maximum) and reset the Year counter and extreme value
                    If d1.Year + CInt(IIf(FirstMonth > LastMonth And d1.Month >= FirstMonth, 1, 0)) > Year Or i = LastIndex Then
                        ' AvgValueIndex points at the best candidate seen since the last close;
                        ' the record is the same object held in lstMovingAvg, so the changes below
                        ' also show in the daily grid's moving-average column.
                        Dim c As clsDataRecord = lstMovingAvg(AvgValueIndex)
                        If c.Result = 0 Then
                            ' Zero is raised to 0.005 so the later analysis and graphing receive a
                            ' positive value.
                            c.Result = 0.005
                            If Not Message1 Then WarningMsg("One or more years in the annual series had values of 0.00; for the purposes of the low flow analysis and graphing these have been changed to 0.005. The user should evaluate these data and consider a more advanced frequency analysis which better accounts for zero flows.", "", Nothing, False, "WRDB Warning")
                            Message1 = True
                        End If
                        c.Result = Math.Round(c.Result, 2)
                        c.PCode = PCode
                        c.CCode = CCode
                        lstAnnualSeries.Add(lstMovingAvg(AvgValueIndex))
                        dgvAnnual.AddRowItems(c.DateTime, c.Result)
                        ExtremeValue = CDbl(IIf(cboExtractType.SelectedIndex = 0, Double.MaxValue, Double.MinValue))
                        ' Year becomes the shifted year of the current date, by the same rule used
                        ' for FirstYear.
                        Year = d1.Year + CInt(IIf(FirstMonth > LastMonth And d1.Month >= FirstMonth, 1, 0))
                    End If
                    ' A record replaces the candidate only when it is strictly lower (for minima)
                    ' or higher (for maxima) and its month lies in the window; a wrapping window
                    ' such as April to March tests month >= 4 Or month <= 3, while a non-wrapping
                    ' one requires both bounds. Strict comparison keeps the earliest of equal
                    ' values.
                    If IIf(cboExtractType.SelectedIndex = 0, v1 < ExtremeValue, v1 > ExtremeValue) _
                       And IIf(FirstMonth <= LastMonth, (d1.Month >= FirstMonth) And (d1.Month <= LastMonth), (d1.Month >= FirstMonth) Or (d1.Month <= LastMonth)) Then
                        ExtremeValue = v1
                        AvgValueIndex = i
                    End If

                    If Not MainForm.WriteProgress(i, lstMovingAvg.Count - 1, "Computing annual series...", ProgressBarStyle.Blocks, True) Then
                        DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                        Return False
                    End If
                Next

                ' Weibull plotting positions: the annual values sorted ascending get rank / (n +
                ' 1), so with 9 years the smallest gets 0.1 and the largest 0.9.
                Dim sortedArray(lstAnnualSeries.Count - 1) As Double
                For i = 0 To sortedArray.Length - 1
                    sortedArray(i) = CDbl(lstAnnualSeries.Item(i).Result)
                Next
                Array.Sort(sortedArray)
                For i = 0 To sortedArray.Length - 1
                    dgvPlotting.AddRowItems((i + 1) / (sortedArray.Length + 1), sortedArray(i))
                Next
                For i = 0 To lstAnnualSeries.Count - 1
                    lstAnnualSeries(i).RecID = Nothing
                    ' Inserts go into the open transaction; a failed insert rolls back everything,
                    ' including any earlier deletion.
                    If Not DataTable.InsertRecord(lstAnnualSeries(i)) Then
                        WarningMsg("Unable to insert computed value.", "", Nothing, False, "WRDB Warning")
                        DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                        Return False
                    End If
                Next

                MainForm.WriteProgress("Saving results...", ProgressBarStyle.Marquee, False)
                ' Setting RowCount makes the grid request its cells through
                ' dgDaily_CellValueNeeded.
                dgDaily.RowCount = lstDataRecord.Count  'Since the dgDaily displays virtual data

                MainForm.ProgressComplete()
                If MissingCount + DeletedCount > 0 Then
                    ' Placeholders: {0} is the missing count, {1} how gaps were handled, {2} the
                    ' deleted count, and {3} adds "periods of " in ignore mode, where each count
                    ' is a gap rather than a day.
                    MessageBox.Show(StringFormat("{0} {3}missing values were {1}; {2} values had non non-daily time step (and were deleted); please carefully review the results before proceeding.", MissingCount, IIf(cboMissingValues.SelectedIndex = 0, "inserted as averages", "ignored"), DeletedCount, IIf(cboMissingValues.SelectedIndex = 0, "", "periods of ")), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                For i = 1 To 5
                    ' Choose is one-based, so i from 1 to 5 selects each grid once.
                    Dim dgv As DGVEditor = Choose(i, dgvDaily, dgvDeleted, dgvMissing, dgvAnnual, dgvPlotting)
                    dgv.RenumberRows()
                    dgv.DataGridView.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
                Next

                Return True
            Catch ex As DbSqlException
                ' Both catch blocks roll back before reporting, so no partial results remain
                ' pending.
                DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                Return False
            Catch ex As Exception
                DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                frmError.ErrorMsg("", ex)
                Return False
            Finally
                Me.TabMain.Enabled = True
                dgDaily.PerformLayout()
                dgDeleted.PerformLayout()
                dgMissing.PerformLayout()
                dgAnnual.PerformLayout()
                dgPlotting.PerformLayout()
            End Try
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
            Return False
        Finally
            Application.UseWaitCursor = False
            MainForm.ProgressComplete()
        End Try


    End Function

    Private Shared Function EscapeQuotes(ByVal value As String) As String
        ' Doubles single quotes so the value can sit inside an SQL string literal, for example a'b
        ' becomes a''b; Nothing becomes an empty string.
        Return If(value, "").Replace("'", "''")
    End Function

    Private Sub frmLowFlow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveControlValues("WRDB6", Me)
    End Sub

    Private Sub frmLowFlow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Input lists come only from temporary data rows selected by the current user; the
            ' output lists read the full support tables and add a (Create New) entry, which
            ' CalcLowFlow refuses as an output CCode.
            Project.FillPickList(cboPCodeIn, clsProject.TempData, "PCodes", "PCode", "Anal_Name", "", Nothing, String.Format("WHERE Selected_By='{0}'", EscapeQuotes(ApplicationSettings.UserName)))
            Project.FillPickList(cboCCodeIn, clsProject.TempData, "CCodes", "CCode", "CCode_Name", "", Nothing, String.Format("WHERE Selected_By='{0}'", EscapeQuotes(ApplicationSettings.UserName)))
            Project.FillPickList(cboPCodeOut, "", "PCodes", "PCode", "Anal_Name", "(Create New)", Nothing, "")
            Project.FillPickList(cboCCodeOut, "", "CCodes", "CCode", "CCode_Name", "(Create New)", Nothing, "")
            frmCalc.RefreshTableList(cboTableName)
            ' Saved control values are restored first, then the defaults below and the GetSetting
            ' values after them overwrite the selections, so the last assignment wins.
            GetControlValues("WRDB6", Me)

            Me.pnlRange.Enabled = False
            cboNumDays.SelectedIndex = 2
            Me.cboExtractFor.SelectedIndex = 0
            cboFirstMonth.SelectedIndex = 0
            cboLastMonth.SelectedIndex = 11
            Me.cboExtractType.SelectedIndex = 0
            Me.cboExtractFor.SelectedIndex = 0
            cboMissingValues.SelectedIndex = 0

            ' With no PCode or CCode entries, no output codes can be chosen, so calculation is
            ' disabled.
            If cboPCodeOut.Items.Count = 0 Or cboCCodeOut.Items.Count = 0 Then
                WarningMsg("You cannot use this feature if either the PCode or CCode support tables are empty.", "", Nothing, False, "WRDB Warning")
                Me.btnCalc.Enabled = False
            End If

            Me.dgvDaily = New DGVEditor(dgDaily)
            Me.dgvMissing = New DGVEditor(dgMissing)
            Me.dgvDeleted = New DGVEditor(dgDeleted)
            Me.dgvAnnual = New DGVEditor(dgAnnual)
            Me.dgvPlotting = New DGVEditor(dgPlotting)

            For i = 1 To 5
                Dim dgv As DGVEditor = Choose(i, dgvDaily, dgvDeleted, dgvMissing, dgvAnnual, dgvPlotting)
                ' Headings per grid i: 1 daily with its moving average, 2 deleted, 3 missing
                ' (inserted values or day counts, depending on the current mode), 4 and 5 annual;
                ' grid 5 starts with a plotting-probability column instead of a date. Only the
                ' daily grid gets True as the last argument.
                dgv.SetHeadings(IIf(i = 5, "Plotting|Prob~", "Date~") & Choose(i, "Observed|Value~Moving|Avg", "Deleted|Value", IIf(cboMissingValues.SelectedIndex = 0, "Inserted|Value", "No. Missing|Days"), "Annual|Minimum", "Annual|Minimum"), True, 0, i = 1)
                For j = 0 To dgv.DataGridView.Columns.Count - 1
                    ' Column 0 shows dates, or N3 probabilities for the plotting grid; column 1
                    ' uses N2, except N0 for missing-day counts; any further column uses N2.
                    dgv.DataGridView.Columns(j).DefaultCellStyle.Format = Choose(j + 1, IIf(i = 5, "N3", MyDateFormat), IIf(i = 3 And cboMissingValues.SelectedIndex = 1, "N0", "N2"), "N2")
                Next
                dgv.DataGridView.ReadOnly = True
            Next

            cboPCodeIn.Text = GetSetting("WRDB6", Me.Name, "cboPCodeIn", "")
            cboCCodeIn.Text = GetSetting("WRDB6", Me.Name, "cboCCodeIn", "")
            ' The date range defaults to the earliest and latest Date_Time among this user's
            ' selected temporary rows.
            txtMinDate.Text = CDate(Project.DB.ExecuteScalar("SELECT MIN(Date_Time) FROM {0} WHERE Selected_By='{1}'", clsProject.TempData, EscapeQuotes(ApplicationSettings.UserName))).ToString(MyDateFormat)
            txtMaxDate.Text = CDate(Project.DB.ExecuteScalar("SELECT MAX(Date_Time) FROM {0} WHERE Selected_By='{1}'", clsProject.TempData, EscapeQuotes(ApplicationSettings.UserName))).ToString(MyDateFormat)
            cboPCodeOut.Text = GetSetting("WRDB6", Me.Name, "cboPCodeOut", "")
            cboCCodeOut.Text = GetSetting("WRDB6", Me.Name, "cboCCodeOut", "")
            cboNumDays.Text = GetSetting("WRDB6", Me.Name, "cboNumDays", "")
            cboExtractType.Text = GetSetting("WRDB6", Me.Name, "cboExtractType", "")
            cboExtractFor.Text = GetSetting("WRDB6", Me.Name, "cboExtractFor", "")
            cboFirstMonth.Text = GetSetting("WRDB6", Me.Name, "cboFirstMonth", "")
            cboLastMonth.Text = GetSetting("WRDB6", Me.Name, "cboLastMonth", "")
            cboMissingValues.Text = GetSetting("WRDB6", Me.Name, "cboMissingValues", "")
            cboTableName.Text = GetSetting("WRDB6", Me.Name, "cboTableName", "")

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub cboTableName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTableName.SelectionChangeCommitted
        frmCalc.TableSelectionCommitted(cboTableName)
    End Sub

    Private Sub cboExtractFor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboExtractFor.SelectedIndexChanged
        ' Static, so the water-year warning below is shown only the first time.
        Static done As Boolean = False
        ' Only a Range choice lets the user edit the month pickers; every other choice sets them
        ' here.
        Me.pnlRange.Enabled = cboExtractFor.Text.StartsWith("Range")
        If cboExtractFor.Text.StartsWith("Range") Then
            cboFirstMonth.SelectedIndex = 0
            cboLastMonth.SelectedIndex = 0
        ElseIf cboExtractFor.Text.StartsWith("Calendar") Then
            cboFirstMonth.SelectedIndex = 0
            cboLastMonth.SelectedIndex = 11
        ElseIf cboExtractFor.Text.StartsWith("Water") Then
            ' The water year runs from October (index 9) to September (index 8); this wrap makes
            ' CalcLowFlow count October onward toward the next year.
            cboFirstMonth.SelectedIndex = 9
            cboLastMonth.SelectedIndex = 8
            ' The warning applies only to minimum extraction.
            If Not done And Me.cboExtractType.SelectedIndex = 0 Then
                WarningMsg("It may be inappropriate to perform a low-flow analysis using the water-year setting because of the natural autocorrelation which occurs during low-flow periods. That is, annual low-flow which occurs in September of one water year may persist into the following October, and the two years' low flows would not be statistically independent, as required by all frequency analyses.\n\nThis message will not be repeated this session.", "", Nothing, False, "WRDB Warning")
                done = True
            End If
        ElseIf cboExtractFor.Text.StartsWith("Climatic") Then
            ' The climatic year runs from April (index 3) to March (index 2).
            cboFirstMonth.SelectedIndex = 3
            cboLastMonth.SelectedIndex = 2
        Else
            ' The remaining entries are single months: entry k sets both pickers to index k - 3.
            cboFirstMonth.SelectedIndex = cboExtractFor.SelectedIndex - 3
            cboLastMonth.SelectedIndex = cboExtractFor.SelectedIndex - 3
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(modHelp.enumHelpManuals.WRDB6, modHelp.enumHelpTopics.frmLowFlow)
    End Sub

    Private Sub TabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabMain.SelectedIndexChanged
    End Sub

    Private Sub TabMainIndexChanged()
        ' The button reads Next on the settings tab and Finish on the results tab.
        btnCalc.Text = Choose(TabMain.SelectedIndex + 1, "&Next", "&Finish")
        If TabMain.SelectedIndex = 1 Then
            ' A failed calculation sends the user back to the first tab, and the recursive call
            ' resets the caption.
            If Not CalcLowFlow() Then
                TabMain.SelectedIndex = 0
                TabMainIndexChanged()
            End If
        End If
    End Sub

    Private Sub btnCalc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        Try
            ' The message timer is paused for the whole press and re-enabled in Finally.
            MainForm.MessageTimerEnabled = False
            ' The first press moves to the results tab and calculates; on failure it returns to
            ' the settings tab.
            If TabMain.SelectedIndex = 0 Then
                btnCalc.Text = "&Finish"
                TabMain.SelectedIndex = 1
                If Not CalcLowFlow() Then
                    TabMain.SelectedIndex = 0
                    btnCalc.Text = "&Next"
                End If
            Else
                ' The second press confirms: OK commits the pending inserts and any deletion,
                ' reopens the table, writes a journal entry and saves the settings; any other
                ' answer rolls back. The form closes in both cases.
                Dim result As DialogResult = MessageBox.Show(StringFormat("{0:N0} records will be added to table {1}.\n\nDo you want to proceed with the operation?", lstAnnualSeries.Count, DataTable.TableName), "Calculate Low Flow Annual Series", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                If result = DialogResult.OK Then
                    DataTable.Close(clsDataTable.enumEndTransaction.Commit, True)
                    ApplicationSettings.ResetEditTime()
                    MainForm.OpenDataTable(TableName, Nothing, "")
                    frmJournal.AddJournalEntry(TableName, frmJournal.enumJournalEntry.Calculate, lstAnnualSeries.Count, "", "Calculated: Low Flows", "", Date.MinValue, False)
                    Me.DialogResult = DialogResult.OK
                    SaveSetting("WRDB6", Me.Name, "cboPCodeIn", cboPCodeIn.Text)
                    SaveSetting("WRDB6", Me.Name, "cboCCodeIn", cboCCodeIn.Text)
                    SaveSetting("WRDB6", Me.Name, "cboPCodeOut", cboPCodeOut.Text)
                    SaveSetting("WRDB6", Me.Name, "cboCCodeOut", cboCCodeOut.Text)
                    SaveSetting("WRDB6", Me.Name, "cboNumDays", cboNumDays.Text)
                    SaveSetting("WRDB6", Me.Name, "cboExtractType", cboExtractType.Text)
                    SaveSetting("WRDB6", Me.Name, "cboExtractFor", cboExtractFor.Text)
                    SaveSetting("WRDB6", Me.Name, "cboFirstMonth", cboFirstMonth.Text)
                    SaveSetting("WRDB6", Me.Name, "cboLastMonth", cboLastMonth.Text)
                    SaveSetting("WRDB6", Me.Name, "cboMissingValues", cboMissingValues.Text)
                    SaveSetting("WRDB6", Me.Name, "cboTableName", cboTableName.Text)
                Else
                    DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                    Me.DialogResult = DialogResult.Cancel
                End If
                Me.Close()
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        Finally
            frmJournal.ClearJournalDescription()
            MainForm.MessageTimerEnabled = True
        End Try
    End Sub

    Private Sub dgDaily_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles dgDaily.CellValueNeeded
        ' Rows come from the shared lists, which have equal length; before any calculation nothing
        ' is supplied.
        If lstDataRecord IsNot Nothing Then
            If e.ColumnIndex = 0 Then
                e.Value = lstDataRecord(e.RowIndex).DateTime
            ElseIf e.ColumnIndex = 1 Then
                e.Value = lstDataRecord(e.RowIndex).Result
            ElseIf e.ColumnIndex = 2 Then
                e.Value = lstMovingAvg(e.RowIndex).Result
            End If
        End If
    End Sub

    Private Sub cboPCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPCodeOut.SelectionChangeCommitted
        frmCalc.PCodeSelectionCommitted(cboPCodeOut)
    End Sub

    Private Sub cboCCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCCodeOut.SelectionChangeCommitted
        frmCalc.CCodeSelectionCommitted(cboCCodeOut)
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        ' btnCalc_Click calls frmJournal.ClearJournalDescription in its Finally block after every
        ' press.
        frmJournal.GetJournalDescription()
    End Sub
End Class
