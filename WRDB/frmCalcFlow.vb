' Computes an annual series of minima or maxima from one station's daily values in the selected
' data and writes it into a working table. The form has two tabs: settings on the first, and on
' the second read-only grids for the daily series with its moving average, deleted and missing
' days, the annual extremes and their plotting positions. CalcLowFlow does the work inside a
' transaction held open in WRDBTable. The Finish step in btnCalc commits it, while cancelling, a
' failed run, a rerun or closing the form rolls it back. Inputs persist between sessions through
' GetSetting and SaveSetting under the "WRDB6" key.
Imports WRDB.Controls
Imports WRDB.Data

Public Class frmCalcFlow
    ''' <summary>
    ''' Class-level flag checked before the zero-flow warning in CalcLowFlow; nothing resets it, so
    ''' that warning appears at most once per form instance.
    ''' </summary>
    Private AlreadyWarned As Boolean = False
    ''' <summary>
    ''' Shared by every CancellationTokenSourceEx the form creates, and consulted by FormClosing
    ''' before the form may close.
    ''' </summary>
    Private ReadOnly Cancellation As New clsCancellation()
    ''' <summary>
    ''' Editors wrapping the five result grids; they are created in Load, so they are Nothing until
    ''' Load has run.
    ''' </summary>
    Private dgvDaily As DGVEditor, dgvMissing As DGVEditor, dgvDeleted As DGVEditor, dgvAnnual As DGVEditor, dgvPlotting As DGVEditor
    ''' <summary>
    ''' lstDataRecord holds the daily records after duplicates are removed and gaps filled;
    ''' lstMovingAvg has one record per entry at the same index; lstAnnualSeries is filled from
    ''' chosen lstMovingAvg entries.
    ''' </summary>
    Private lstAnnualSeries As List(Of clsDataRecord), lstDataRecord As List(Of clsDataRecord), lstMovingAvg As List(Of clsDataRecord)
    ''' <summary>
    ''' TableName is the output table's full name; WRDBTable is that table, opened with a
    ''' transaction that stays pending between Next and Finish.
    ''' </summary>
    Private TableName As String, WRDBTable As clsWRDBTable
    ''' <summary>
    ''' Supplied by the caller; used for status messages during the scans and when the output table
    ''' is reopened.
    ''' </summary>
    Private Progress As IProgress(Of clsProgress) = Nothing

    Public Sub New(prog As IProgress(Of clsProgress))

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Progress = prog

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        modHelp.ShowHelp(modHelp.enumHelpManuals.UserGuide, modHelp.enumHelpTopics.GeneratingAnnualSeries)
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub

    ''' <summary>
    ''' Sets the season months from the extract-for choice. The month combos are zero-based, so
    ''' index 9 is October: a water year runs October to September and a climatic year April to
    ''' March, which makes FirstMonth greater than LastMonth, the case CalcLowFlow treats as
    ''' wrapping the year end.
    ''' </summary>
    Private Sub cboExtractFor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboExtractFor.SelectedIndexChanged
        ' Static local, separate from the class field of the same name; it limits the water-year
        ' warning to one showing per form instance.
        Static AlreadyWarned As Boolean = False
        pnlRange.Enabled = cboExtractFor.Text.StartsWith("Range")
        If cboExtractFor.Text.StartsWith("Range") Then
            ' A range starts with both month boxes at January and lets the user choose them, since
            ' pnlRange is enabled only for this choice.
            cboFirstMonth.SelectedIndex = 0
            cboLastMonth.SelectedIndex = 0
        ElseIf cboExtractFor.Text.StartsWith("Calendar") Then
            cboFirstMonth.SelectedIndex = 0
            cboLastMonth.SelectedIndex = 11
        ElseIf cboExtractFor.Text.StartsWith("Water") Then
            cboFirstMonth.SelectedIndex = 9
            cboLastMonth.SelectedIndex = 8
            ' Warns only for extract type 0, which CalcLowFlow treats as a search for minima.
            If Not AlreadyWarned And cboExtractType.SelectedIndex = 0 Then
                WarningMsg("It may be inappropriate to perform a low-flow analysis using the water-year setting " &
                           "because of the natural autocorrelation which occurs during low-flow periods. That is, " &
                           "annual low-flow which occurs in September of one water year may persist into the " &
                           "following October, and the two years' low flows would not be statistically independent, " &
                           "as required by all frequency analyses.\n\n" &
                           "This message will not be repeated this session.", "", Nothing, False, "WRDB Warning")
                AlreadyWarned = True
            End If
        ElseIf cboExtractFor.Text.StartsWith("Climatic") Then
            cboFirstMonth.SelectedIndex = 3
            cboLastMonth.SelectedIndex = 2
        Else
            ' The remaining entries each pick a single month: the combo index less three gives the
            ' month index, so first and last month coincide and the season is one month long.
            cboFirstMonth.SelectedIndex = cboExtractFor.SelectedIndex - 3
            cboLastMonth.SelectedIndex = cboExtractFor.SelectedIndex - 3
        End If
    End Sub

    ''' <summary>
    ''' Serves cells on demand for the daily grid, whose RowCount CalcLowFlow sets once the lists
    ''' are final. Column 2 reads lstMovingAvg at the same row index, which works because both lists
    ''' have equal length. Before a run lstDataRecord is Nothing and no values are supplied.
    ''' </summary>
    Private Sub dgDaily_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles dgDaily.CellValueNeeded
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

    Private Sub frmCalcFlow_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while Cancellation reports that it is not OK to cancel.
        e.Cancel = Not Cancellation.IsOKtoCancel()
    End Sub

    Private Sub frmCalcFlow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Rolls back results that were calculated but not confirmed with Finish.
        WRDBTable?.Dispose()
        ' Persists control values and window position under the same "WRDB6" key that Load reads
        ' back.
        SetControlValues("WRDB6", Me)
        SaveWindowPos("WRDB6", Me)

    End Sub

    Private Sub TabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabMain.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Drives the two-step flow. On the settings tab it switches to the results tab and runs
    ''' CalcLowFlow, returning to settings with the Next caption if the run fails or is abandoned.
    ''' On the results tab it asks for confirmation, then either commits or rolls back the pending
    ''' inserts and closes the form.
    ''' </summary>
    Private Async Sub btnCalc_Click(sender As Object, e As EventArgs) Handles btnCalc.Click
        Try

            ' The main form's message timer is paused for the whole operation and restored in
            ' Finally whatever the outcome.
            MainForm.MessageTimerEnabled = False
            If TabMain.SelectedIndex = 0 Then
                btnCalc.Text = "&Finish"
                TabMain.SelectedIndex = 1

                If Not Await CalcLowFlow() Then
                    TabMain.SelectedIndex = 0
                    btnCalc.Text = "&Next"
                End If
            Else
                If MessageBox.Show($"{lstAnnualSeries.Count:N0} records will be added to table {WRDBTable.TableName}.\n\nDo you want to proceed with the operation?".ToFmt(),
                                   "Calculate Low Flow Annual Series",
                                   MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                    ' Committing makes the inserted annual records permanent. The table is then
                    ' reopened in the main window so they show, and a journal entry records how
                    ' many were added.
                    WRDBTable.Close(clsWRDBTable.enumEndTransaction.Commit, True)
                    ApplicationSettings.ResetEditTime()
                    Await MainForm.OpenDataTableAsync(TableName, Progress, Nothing, "")
                    frmJournal.AddJournalEntry(Project, TableName, frmJournal.enumJournalEntry.Calculate, lstAnnualSeries.Count, "",
                                    "Calculated: Low Flows", "", DateTime.MinValue, False)
                    Me.DialogResult = DialogResult.OK

                    ' Inputs are saved only after a committed run, so a declined run leaves the
                    ' last committed choices for Load to restore.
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
                    ' Declining discards every insert, and any deletion of prior records, made in
                    ' the same transaction.
                    WRDBTable.Close(clsWRDBTable.enumEndTransaction.Rollback, True)
                    Me.DialogResult = DialogResult.Cancel
                End If

                Me.Close()
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        Finally
            frmJournal.ClearJournalDescription()
            MainForm.MessageTimerEnabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Runs the whole calculation and returns True only when results were written into the open
    ''' transaction; each False return after BeginTransaction rolls it back first. The order is:
    ''' fetch one station's records, open the output table, optionally delete prior output, clean
    ''' the daily series, compute moving averages, pick one extreme per season, insert the results
    ''' and fill the grids.
    ''' </summary>
    Friend Async Function CalcLowFlow() As Task(Of Boolean)
        Try
            TabMain.Enabled = False
            Using TokenSource As New CancellationTokenSourceEx(Cancellation)

                ' Multiplying by 1000 turns the command timeout into the milliseconds CancelAfter
                ' takes. No timeout is set under a debugger, so stepping through the code does not
                ' cancel the run.
                If Not System.Diagnostics.Debugger.IsAttached Then TokenSource.CancelAfter(Project.DB.CommandTimeout * 1000)

                dgDaily.Rows.Clear()
                dgMissing.Rows.Clear()
                dgDeleted.Rows.Clear()
                dgAnnual.Rows.Clear()
                dgPlotting.Rows.Clear()

                ' The source table is only read here, and the Using block below disposes it once
                ' the records are fetched.
                Dim SelectedTable As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, clsProject.SelectedData,
                                                                    TokenSource.Token)
                Dim StationIDs As List(Of String), PCode As String, CCode As String
                Using SelectedTable
                    CCode = Project.GetPickList(cboCCodeIn)
                    ' The picklist entry "<NULL>" selects records whose CCode is null; any other
                    ' value becomes an equality test with single quotes doubled for SQL.
                    If CCode.ToUpper = "<NULL>" Then
                        CCode = "IS NULL"
                    Else
                        CCode = $"= '{CCode.Replace("'", "''")}'"
                    End If
                    If CCode.StartsWith("(Create") Then
                        WarningMsg("You must select a valid CCode before continuing.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If


                    ' Distinct stations are fetched first so the run can insist on exactly one;
                    ' zero or several stations stop the run before the output table is opened.
                    StationIDs = Await SelectedTable.SelectDistinctRecordsAsync("Station_ID", $"WHERE PCode='{Project.GetPickList(cboPCodeIn).Replace("'", "''")}' AND CCode {CCode} AND Date_Time BETWEEN {Project.DB.SQLDateTime(txtMinDate.Text)} AND {Project.DB.SQLDateTime(txtMaxDate.Text)}", TokenSource.Token)
                    If StationIDs Is Nothing OrElse StationIDs.Count = 0 Then
                        WarningMsg("There are no selected records having the PCode and CCode within the date range that you specified.", "", Nothing, False, "WRDB Warning")
                        Return False
                    ElseIf StationIDs.Count > 1 Then
                        WarningMsg("There was more than one Station ID matching the PCode and CCode within the date range that you specified.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If
                    Dim StationID As String = StationIDs(0)
                    With Me
                        ' Records come back ordered by Date_Time. The gap scan below relies on
                        ' that order, because it compares each record only with its predecessor.
                        lstDataRecord = Await SelectedTable.SelectRecordsAsync($"PCode='{Project.GetPickList(cboPCodeIn).Replace("'", "''")}' AND CCode {CCode} AND Date_Time BETWEEN {Project.DB.SQLDateTime(.txtMinDate.Text)} AND {Project.DB.SQLDateTime(.txtMaxDate.Text)}", "Date_Time", TokenSource.Token)
                    End With
                End Using

                TableName = cboTableName.Text
                ' "(Current Table)" means the table in the active browser.
                If cboTableName.Text = "(Current Table)" Then TableName = ActiveBrowser.FullTableName
                ' The schema check runs before the output table is opened, so a failure here
                ' leaves nothing changed.
                If Not Await MainForm.CheckDataTableSchemaAsync(TableName, Progress) Then Return False

                With Me
                    ' A previous run left unconfirmed is rolled back before the table is opened again.
                    WRDBTable?.Dispose()
                    WRDBTable = Await clsWRDBTable.CreateAsync(Project, TableName, TokenSource.Token)
                End With
                With WRDBTable
                    Dim PCodeOut As String = Project.GetPickList(cboPCodeOut)
                    Dim CCodeOut As String = Project.GetPickList(cboCCodeOut)

                    If CCodeOut.StartsWith("(Create") Then
                        WarningMsg("You must select a valid CCode before continuing.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If

                    ' An output CCode of "<NULL>" is stored as an empty string on the new records,
                    ' while the WHERE clause uses IS NULL to match existing ones.
                    Dim CCodeOutWhere As String = ""
                    If CCodeOut.ToUpper = "<NULL>" Then
                        CCodeOut = ""
                        CCodeOutWhere = " IS NULL"
                    Else
                        CCodeOutWhere = $"='{CCodeOut.Replace("'", "''")}'"
                    End If

                    ' Prior output is counted before the transaction begins. Adding one to the
                    ' zero-based combo indexes gives calendar month numbers 1 to 12.
                    Dim PrevRecs As Integer = Await WRDBTable.GetCountAsync($"PCode='{PCodeOut.Replace("'", "''")}' AND CCode{CCodeOutWhere}", TokenSource.Token),
                        FirstMonth As Integer = cboFirstMonth.SelectedIndex + 1,
                        LastMonth As Integer = cboLastMonth.SelectedIndex + 1
                    WRDBTable.BeginTransaction()

                    ' Yes deletes prior output with these codes inside the transaction, No keeps
                    ' it and appends, and Cancel rolls back.
                    If PrevRecs > 0 Then
                        Dim Ans As DialogResult
                        Ans = MessageBox.Show($"Before computing all values, do you want to delete all {PrevRecs:N0} " &
                                              $"existing records in this Working table that have the specified PCode ({PCodeOut.Trim}) " &
                                              $"and CCode ({CCodeOut.Trim})?", "Calculate Low Flow", MessageBoxButtons.YesNoCancel,
                                              MessageBoxIcon.Question)
                        If Ans = DialogResult.Cancel Then
                            WRDBTable.Close(clsWRDBTable.enumEndTransaction.Rollback, True)
                            Return False
                        ElseIf Ans = DialogResult.Yes Then
                            Await WRDBTable.DeleteRecordsAsync($"PCode='{PCodeOut.Replace("'", "''")}' AND CCode{CCodeOutWhere}", TokenSource.Token)
                        End If
                    End If

                    Dim MissingCount As Integer = 0, DeletedCount As Integer = 0

                    Progress.Report(New clsProgress("Scanning for missing data..."))

                    ' The missing-grid headings follow the fill option: filling lists each
                    ' inserted day with its value, otherwise each gap is one row with its count of
                    ' missing days.
                    dgvMissing.SetHeadings("Date~" & IIf(cboMissingValues.SelectedIndex = 0, "Inserted|Value", "No. Missing|Days"), True, 0, False)
                    Dim i As Integer = 1
                    Dim e1 As DateTime, e2 As DateTime, v1 As Double, v2 As Double
                    Dim mts As TimeSpan, mhr As Double
                    Dim LatestValue As Double
                    ' The scan starts at index 1 and compares each record with the one before it,
                    ' so at least two records are needed.
                    If lstDataRecord.Count <= 1 Then
                        WRDBTable.Close(clsWRDBTable.enumEndTransaction.Rollback, True)
                        Return False
                    End If
                    ' Records 0 to i-1 are always one day apart. The list changes length inside
                    ' the loop, so the bound is checked again on every pass.
                    Do
                        e1 = lstDataRecord(i).DateTime
                        e2 = lstDataRecord(i - 1).DateTime
                        v1 = lstDataRecord(i).Result
                        v2 = lstDataRecord(i - 1).Result
                        mts = e1.Subtract(e2)
                        mhr = mts.TotalHours
                        ' A tolerance of 0.001 hour (3.6 seconds) either side of 24 hours absorbs
                        ' rounding in stored times. A record less than a day after its predecessor
                        ' is removed and i stays put, so the next record is compared with the same
                        ' predecessor; of two readings on 5 May only the first is kept.
                        If mhr < 23.999 Then
                            ' Delete duplicates
                            dgvDeleted.AddRowItems(e1, v1)
                            lstDataRecord.RemoveAt(i)
                            DeletedCount += 1

                        Else
                            ' Example: 1 Jan is 10 and 4 Jan is 20, a 72 h step. Filling sets
                            ' LatestValue to 15 and inserts 2 Jan at 15. The next pass sees 2 Jan
                            ' to 4 Jan (48 h), keeps LatestValue and inserts 3 Jan at 15. The pass
                            ' after that sees 24 h and resets LatestValue. Each inserted day
                            ' therefore gets the mean of the two values bounding the gap, and
                            ' MissingCount rises once per inserted day.
                            If mhr > 24.001 Then
                                ' Fill missing days
                                MissingCount += 1
                                If cboMissingValues.SelectedIndex = 0 Then
                                    If LatestValue = 0 Then LatestValue = (v2 + v1) / 2
                                    e1 = e2.AddDays(1)
                                    v1 = LatestValue
                                    dgvMissing.AddRowItems(e1, v1)
                                    With lstDataRecord(i - 1)
                                        lstDataRecord.Insert(i, New clsDataRecord(.StationID, e1, .PCode, v1, .CCode))
                                    End With
                                Else
                                    ' Without filling, the gap is only reported, once per gap: a
                                    ' 72 h step gives 3 - 1 = 2 missing days. The moving average
                                    ' then spans the gap as if the days were adjacent.
                                    dgvMissing.AddRowItems(e1, e1.Subtract(e2).TotalDays - 1)
                                End If
                            Else
                                ' Reset on a normal one-day step, so the next gap works out its
                                ' own fill value.
                                LatestValue = 0
                            End If
                            Progress.Report(New clsProgress("Scanning for missing data...", CLng(i), lstDataRecord.Count - 1, True))
                            i += 1
                        End If
                    Loop While i <= lstDataRecord.Count - 1

                    Progress.Report(New clsProgress("Computing moving averages..."))
                    lstMovingAvg = New List(Of clsDataRecord)
                    ' The text converts implicitly to Integer, and the window is centred on each
                    ' day.
                    Dim NumDays As Integer = cboNumDays.Text
                    Dim j As Integer, ValueSum As Double, NumRecs As Integer, StartIndex As Integer, EndIndex As Integer
                    For i = 0 To lstDataRecord.Count - 1
                        ValueSum = 0 : NumRecs = 0
                        ' Example: with NumDays 7 at i = 10, the window is indices 7 to 13, seven
                        ' values. An even window of 4 gives 8 to 11, one more day after i than
                        ' before it. Near the ends the window is clipped, so with NumDays 7 the
                        ' first entry averages only indices 0 to 3, and NumRecs supplies the true
                        ' divisor.
                        StartIndex = i - NumDays \ 2
                        EndIndex = StartIndex + NumDays - 1
                        For j = Math.Max(0, StartIndex) To Math.Min(lstDataRecord.Count - 1, EndIndex)
                            ValueSum += lstDataRecord(j).Result
                            NumRecs += 1
                        Next
                        With lstDataRecord(i)
                            lstMovingAvg.Add(New clsDataRecord(.StationID, .DateTime, .PCode, ValueSum / NumRecs))
                        End With
                        Progress.Report(New clsProgress("Computing moving averages...", i, lstDataRecord.Count - 1, True))
                    Next

                    Progress.Report(New clsProgress("Computing annual series..."))
                    ' The first whole season starts at the first record dated day 1 of FirstMonth.
                    Dim FirstYearWholeIndex As Integer = -1
                    For i = 0 To lstMovingAvg.Count - 1
                        Dim d As Date = lstMovingAvg(i).DateTime
                        If d.Month = FirstMonth And d.Day = 1 Then FirstYearWholeIndex = i : Exit For
                    Next
                    Dim LastYearWholeIndex As Integer = -1
                    ' Searches backwards, never below the start index, for the last record on the
                    ' final day of LastMonth; DaysInMonth covers leap-year February.
                    For i = lstMovingAvg.Count - 1 To Max(FirstYearWholeIndex, 0) Step -1
                        Dim d As Date = lstMovingAvg(i).DateTime
                        If d.Month = LastMonth And d.Day = DateTime.DaysInMonth(d.Year, d.Month) Then LastYearWholeIndex = i : Exit For
                    Next

                    ' An index still at -1 means the data hold no complete season start or no
                    ' complete season end.
                    If FirstYearWholeIndex = -1 Or LastYearWholeIndex = -1 Then
                        WarningMsg("Less than one year of data is available, unable to perform low flow analysis.", "", Nothing, False, "WRDB Warning")
                        WRDBTable.Close(clsWRDBTable.enumEndTransaction.Rollback, True)
                        Return False
                    End If

                    Dim Ans1 As DialogResult, Ans2 As DialogResult
                    ' A start index above 0 means data come before the first whole season. Yes
                    ' widens the series to begin at the first record, No drops the partial season,
                    ' and Cancel rolls back. The end of the data is handled the same way below.
                    If FirstYearWholeIndex > 0 Then
                        Ans1 = MessageBox.Show($"The first record available in the first year of data is {lstDataRecord(0).DateTime:d}; " &
                                               "do you want to include this year in the annual series even though some data are missing?",
                                               "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        If Ans1 = DialogResult.Cancel Then
                            WRDBTable.Close(clsWRDBTable.enumEndTransaction.Rollback, True)
                            Return False
                        ElseIf Ans1 = DialogResult.Yes Then
                            FirstYearWholeIndex = 0
                        End If
                    End If

                    If LastYearWholeIndex < lstDataRecord.Count - 1 Then
                        Ans2 = MessageBox.Show($"The last record available in the last year of data is {lstDataRecord(lstDataRecord.Count - 1).DateTime:d}; " &
                                               "do you want to include this year in the annual series even though some data are missing?",
                                               "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        If Ans2 = DialogResult.Cancel Then
                            WRDBTable.Close(clsWRDBTable.enumEndTransaction.Rollback, True)
                            Return False
                        ElseIf Ans2 = DialogResult.Yes Then
                            LastYearWholeIndex = lstDataRecord.Count - 1
                        End If
                    End If

                    Dim FirstYear As Integer = CDate(lstMovingAvg(FirstYearWholeIndex).DateTime).Year
                    ' A period that wraps the year end is labelled by the year it ends in. For a
                    ' water year starting 1 Oct 2000 the label is 2001, the key used in the loop.
                    If FirstMonth > LastMonth And CDate(lstMovingAvg(FirstYearWholeIndex).DateTime).Month >= FirstMonth Then FirstYear += 1

                    Dim LastYear As Integer = CDate(lstMovingAvg(LastYearWholeIndex).DateTime).Year

                    lstAnnualSeries = New List(Of clsDataRecord)
                    ' Extract type 0 searches for minima, so the running extreme starts at
                    ' Double.MaxValue; any other type searches for maxima starting from
                    ' Double.MinValue.
                    Dim CurYear As Integer = FirstYear, MinMaxPct As Double = IIf(cboExtractType.SelectedIndex = 0, Double.MaxValue, Double.MinValue), MinMaxIndex As Integer

                    Dim d1 As Date, pa As Double
                    With Me
                        ' Each record's season label is its year, plus one when the season wraps
                        ' and its month is at or past FirstMonth. When the label passes CurYear,
                        ' or at the last index, the extreme held in MinMaxIndex for the finished
                        ' season is emitted and the search restarts. For a water year, 30 Sep
                        ' carries its own year and 1 Oct the next year, so reaching 1 Oct closes
                        ' the season.
                        For i = FirstYearWholeIndex To LastYearWholeIndex
                            d1 = .lstMovingAvg(i).DateTime : pa = .lstMovingAvg(i).Result
                            If d1.Year + IIf(FirstMonth > LastMonth And d1.Month >= FirstMonth, 1, 0) > CurYear Or i = LastYearWholeIndex Then
                                With lstMovingAvg(MinMaxIndex)
                                    ' This is the class-level AlreadyWarned, not the Static local
                                    ' in cboExtractFor_SelectedIndexChanged. The warning is
                                    ' shown only while it is False.
                                    If .Result = 0 Then
                                        .Result = 0.005
                                        If Not AlreadyWarned Then
                                            WarningMsg("One or more years in the annual series had values of 0.00; " &
                                                       "for the purposes of the low flow analysis and graphing these " &
                                                       "have been changed to 0.005. The user should evaluate these data " &
                                                       "and consider a more advanced frequency analysis which better accounts " &
                                                       "for zero flows.", "", Nothing, False, "WRDB Warning")
                                            AlreadyWarned = True
                                        End If
                                    End If
                                    ' These edits change the lstMovingAvg record itself, so the
                                    ' rounded value also appears in the daily grid's
                                    ' moving-average column.
                                    .Result = Math.Round(.Result, 2)
                                    ' The output codes are set on the record so it is inserted
                                    ' under the chosen PCode and CCode.
                                    .PCode = PCodeOut
                                    .CCode = CCodeOut
                                    lstAnnualSeries.Add(lstMovingAvg(MinMaxIndex))
                                    dgvAnnual.AddRowItems(.DateTime, .Result)

                                    ' Resets for the next season; CurYear takes the label of the
                                    ' record that closed the previous one.
                                    MinMaxPct = IIf(cboExtractType.SelectedIndex = 0, Double.MaxValue, Double.MinValue)
                                    CurYear = d1.Year + IIf(FirstMonth > LastMonth And d1.Month >= FirstMonth, 1, 0)
                                End With
                            End If

                            ' A record becomes the candidate only if it beats the running extreme
                            ' and its month lies in the season: within FirstMonth to LastMonth for
                            ' a season that does not wrap, or at either end of the year for one
                            ' that does. For October to September, months 10 to 12 and 1 to 9
                            ' qualify.
                            If IIf(.cboExtractType.SelectedIndex = 0, pa < MinMaxPct, pa > MinMaxPct) _
                                And IIf(FirstMonth <= LastMonth, d1.Month >= FirstMonth And d1.Month <= LastMonth,
                                                                 d1.Month >= FirstMonth Or d1.Month <= LastMonth) Then
                                MinMaxPct = pa
                                MinMaxIndex = i
                            End If
                            .Progress.Report(New clsProgress("Computing annual series...", CLng(i), lstMovingAvg.Count - 1, True))
                        Next
                    End With

                    ' The values are sorted ascending and each gets its rank over n + 1, the
                    ' Weibull plotting position; with four years the probabilities are 0.2, 0.4,
                    ' 0.6 and 0.8.
                    Dim arrAnnualSeries() As Double = New Double((lstAnnualSeries.Count) - 1) {}
                    For i = 0 To arrAnnualSeries.Length - 1
                        arrAnnualSeries(i) = lstAnnualSeries(i).Result
                    Next
                    Array.Sort(arrAnnualSeries)
                    For i = 0 To arrAnnualSeries.Length - 1
                        dgvPlotting.AddRowItems(CDbl(i + 1) / CDbl(arrAnnualSeries.Length + 1), arrAnnualSeries(i))
                    Next

                    ' Inserts go into the open transaction; one failure rolls back everything
                    ' written so far, including any deletion of prior records.
                    For i = 0 To lstAnnualSeries.Count - 1
                        lstAnnualSeries(i).RecID = Nothing
                        If Not Await WRDBTable.InsertRecordAsync(lstAnnualSeries(i), TokenSource.Token) Then
                            WarningMsg("Unable to insert computed value.", "", Nothing, False, "WRDB Warning")
                            WRDBTable.Close(clsWRDBTable.enumEndTransaction.Rollback, True)
                            Return False
                        End If
                    Next
                    Progress.Report(New clsProgress("Saving results..."))
                    ' Setting RowCount makes the daily grid request its values through
                    ' CellValueNeeded; it comes after gap filling so the rows match the final
                    ' list.
                    dgDaily.RowCount = lstDataRecord.Count

                    Progress.Report(Nothing)

                    ' In fill mode MissingCount counts inserted days, otherwise it counts gaps,
                    ' which is why the wording switches between values and periods.
                    If MissingCount + DeletedCount > 0 Then
                        MessageBox.Show($"{MissingCount} {IIf(cboMissingValues.SelectedIndex = 0, "", "periods of ")}missing values were " &
                                        $"{IIf(cboMissingValues.SelectedIndex = 0, "inserted as averages", "ignored")}; " &
                                        $"{DeletedCount} values had non non-daily time step (and were deleted); please carefully review the results before proceeding.".ToFmt(),
                                        "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    ' Row headers are renumbered only after every grid has received all its rows.
                    For Each dgv As DGVEditor In {dgvDaily, dgvDeleted, dgvMissing, dgvAnnual, dgvPlotting}
                        dgv.RenumberRows()
                        ' Mono sizes the row headers of an empty grid below its minimum width and throws.
                        If dgv.DataGridView.RowCount > 0 Then dgv.DataGridView.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
                    Next
                    With Me
                        .TabMain.Enabled = True
                        .dgDaily.PerformLayout()
                        .dgDeleted.PerformLayout()
                        .dgMissing.PerformLayout()
                        .dgAnnual.PerformLayout()
                        .dgPlotting.PerformLayout()
                    End With
                End With
            End Using

            Return True
        Catch ex As Exception
            Throw ex
        Finally
            ' Re-enabled here too, so that an exception or an early return does not leave the tabs
            ' disabled.
            TabMain.Enabled = True
        End Try
    End Function

    ''' <summary>
    ''' The three output combos pass their selection handling to shared routines in frmCalcNew.
    ''' </summary>
    Private Async Sub cboCCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCCodeOut.SelectionChangeCommitted
        Await frmCalcNew.CCodeSelectionCommittedAsync(cboCCodeOut)
    End Sub

    Private Async Sub cboPCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPCodeOut.SelectionChangeCommitted
        Await frmCalcNew.PCodeSelectionCommittedAsync(cboPCodeOut)
    End Sub

    Private Async Sub cboTableName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTableName.SelectionChangeCommitted
        Await frmCalcNew.TableSelectionCommittedAsync(cboTableName)
    End Sub

    ''' <summary>
    ''' Fills pick lists and the table list, applies default selections, builds grid headings and
    ''' formats, then restores saved choices. Saved values are applied after the defaults, so they
    ''' take precedence where present. The form stays disabled until every await has finished.
    ''' </summary>
    Private Async Sub frmCalcFlow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
            AdjustControlImagesDpiScale(Me)
            Me.Enabled = False

            Using TokenSource As New CancellationTokenSourceEx(Cancellation)

                TokenSource.Token.ThrowIfCancellationRequested()
                Await Project.FillPickListAsync(cboPCodeIn, clsProject.SelectedData, "PCodes", "PCode", "Anal_Name",
                                                 "", Nothing, "", False)
                Await Project.FillPickListAsync(cboCCodeIn, clsProject.SelectedData, "CCodes", "CCode", "CCode_Name",
                                                 "", Nothing, "", True)
                ' Only the output lists get a "(Create New)" entry; the input lists are filled
                ' without one.
                Await Project.FillPickListAsync(cboPCodeOut, "", "PCodes", "PCode", "Anal_Name",
                                                 "(Create New)", Nothing, "", False)
                Await Project.FillPickListAsync(cboCCodeOut, "", "CCodes", "CCode", "CCode_Name",
                                                 "(Create New)", Nothing, "", True)
                frmCalcNew.RefreshTableList(cboTableName)
                GetControlValues("WRDB6", Me)
                GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

                ' Default choices: NumDays index 2, months January to December, extract type 0,
                ' and missing values filled. Saved settings applied further down override them.
                pnlRange.Enabled = False
                cboNumDays.SelectedIndex = 2
                cboExtractFor.SelectedIndex = 0
                cboFirstMonth.SelectedIndex = 0
                cboLastMonth.SelectedIndex = 11
                cboExtractType.SelectedIndex = 0
                cboExtractFor.SelectedIndex = 0
                cboMissingValues.SelectedIndex = 0
                ' When either code support table is empty, Calc is disabled and the form stays
                ' open.
                If cboPCodeOut.Items.Count = 0 Or cboCCodeOut.Items.Count = 0 Then
                    WarningMsg("You cannot use this feature if either the PCode or CCode support tables are empty.", "", Nothing, False, "WRDB Warning")
                    btnCalc.Enabled = False
                End If

                dgvDaily = New DGVEditor(dgDaily)
                dgvMissing = New DGVEditor(dgMissing)
                dgvDeleted = New DGVEditor(dgDeleted)
                dgvAnnual = New DGVEditor(dgAnnual)
                dgvPlotting = New DGVEditor(dgPlotting)
                For j As Integer = 1 To 5
                    ' j selects the grid: 1 daily, 2 deleted, 3 missing, 4 annual, 5 plotting. "~"
                    ' separates column headings, so the daily grid gets three columns, matching
                    ' the three that CellValueNeeded serves.
                    With CType(Choose(j, dgvDaily, dgvDeleted, dgvMissing, dgvAnnual, dgvPlotting), DGVEditor)
                        .SetHeadings(IIf(j = 5, "Plotting|Prob~", "Date~") &
                                     Choose(j, "Observed|Value~Moving|Avg", "Deleted|Value",
                                                 IIf(cboMissingValues.SelectedIndex = 0, "Inserted|Value", "No. Missing|Days"),
                                                 "Annual|Minimum", "Annual|Minimum"), True, 0, j = 1)
                        For i As Integer = 0 To .DataGridView.Columns.Count - 1
                            ' The first column is a date, except in the plotting grid where it is
                            ' a probability at three decimals. The second column has two decimals,
                            ' or is a whole number for missing-day counts. Any third column has
                            ' two decimals.
                            .DataGridView.Columns(i).DefaultCellStyle.Format = Choose(i + 1, IIf(j = 5, "N3", MyDateFormat),
                                                                          IIf(j = 3 And cboMissingValues.SelectedIndex = 1,
                                                                              "N0", "N2"), "N2")
                        Next
                        .DataGridView.ReadOnly = True
                    End With
                Next

                cboPCodeIn.Text = GetSetting("WRDB6", Me.Name, "cboPCodeIn")
                cboCCodeIn.Text = GetSetting("WRDB6", Me.Name, "cboCCodeIn")

                With Me.txtMinDate
                    ' The date range defaults to the earliest and latest Date_Time in the selected
                    ' data.
                    .Text = CDate(Await Project.DB.ExecuteScalarAsync($"SELECT MIN(Date_Time) FROM {clsProject.SelectedData}")).
                        ToString(MyDateFormat)
                End With
                With Me.txtMaxDate
                    .Text = CDate(Await Project.DB.ExecuteScalarAsync($"SELECT MAX(Date_Time) FROM {clsProject.SelectedData}")).
                        ToString(MyDateFormat)
                End With

                cboPCodeOut.Text = GetSetting("WRDB6", Me.Name, "cboPCodeOut")
                cboCCodeOut.Text = GetSetting("WRDB6", Me.Name, "cboCCodeOut")
                cboNumDays.Text = GetSetting("WRDB6", Me.Name, "cboNumDays")
                cboExtractType.Text = GetSetting("WRDB6", Me.Name, "cboExtractType")
                cboExtractFor.Text = GetSetting("WRDB6", Me.Name, "cboExtractFor")
                cboFirstMonth.Text = GetSetting("WRDB6", Me.Name, "cboFirstMonth")
                cboLastMonth.Text = GetSetting("WRDB6", Me.Name, "cboLastMonth")
                cboMissingValues.Text = GetSetting("WRDB6", Me.Name, "cboMissingValues")
                cboTableName.Text = GetSetting("WRDB6", Me.Name, "cboTableName")
            End Using
            Me.Enabled = True
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Sets the caption from the tab and runs the calculation on reaching the results tab. On
    ''' failure it returns to the settings tab and calls itself once more to restore the Next
    ''' caption; that call does not calculate because the tab index is then 0.
    ''' </summary>
    Private Async Sub TabMainIndexChanged()
        btnCalc.Text = Choose(TabMain.SelectedIndex + 1, "&Next", "&Finish")
        If TabMain.SelectedIndex = 1 Then
            If Not Await CalcLowFlow() Then
                TabMain.SelectedIndex = 0
                TabMainIndexChanged()
            End If
        End If
    End Sub

End Class
