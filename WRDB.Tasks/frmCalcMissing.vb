Imports System.ComponentModel
Imports System.Threading
Imports WRDB.Controls
Imports WRDB.Controls.modHelp
Imports WRDB.Data
Imports WRDB.Data.clsWRDBTable
Imports WRDB.Data.modCommon
Imports WRDB.Data.modProbability
Imports WRDB.Data.modSettings
Imports WRDB.Tasks.frmJournal

Public Class frmCalcMissing
    ''' <summary>
    ''' Methods used for extrapolation.
    ''' </summary>
    Enum enumExtrapolationMethod
        ''' <summary>
        ''' The values match the cboMethod item indices, because SelectedIndex is passed straight in
        ''' as this enum. Keep the order of both in step.
        ''' </summary>
        Average
        Linear
        Mult
    End Enum

    ''' <summary>
    ''' Name of the active table
    ''' </summary>
    Private ActiveTableName As String = Nothing

    ''' <summary>
    ''' Enables cancellation of a long-running task.
    ''' </summary>
    Private Cancellation As New clsCancellation

    ''' <summary>
    ''' The number of records add to the active table
    ''' </summary>
    Private NumAdded As Integer = 0

    ''' <summary>
    ''' Used to report progress
    ''' </summary>
    Private ThisProg As IProgress(Of clsProgress)

    ''' <summary>
    ''' The project to which this table belongs
    ''' </summary>
    Private ThisProject As clsProject = Nothing

    Public Sub New(Project As clsProject, TableName As String, prog As IProgress(Of clsProgress))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ThisProject = Project
        ActiveTableName = TableName
        ThisProg = prog

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        DialogResult = DialogResult.Cancel
        Close()

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        ShowHelp(enumHelpManuals.WRDBTasksHelp, enumHelpTopics.CalcMissing)

    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click

        GetJournalDescription()

    End Sub

    Private Sub cboMethod_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboMethod.SelectionChangeCommitted

        ' Index 2 is the multiple regression method, which Calc_Missing rejects.
        If cboMethod.SelectedIndex = enumExtrapolationMethod.Mult Then

            WarningMsg("This method is not yet supported.", "", Nothing, False, "WRDB Warning")
            btnCalc.Enabled = False

        Else

            btnCalc.Enabled = True

        End If

    End Sub

    Private Sub dtEnd_Validating(sender As Object, e As CancelEventArgs) Handles dtEnd.Validating

        ' An end date equal to the start date is allowed, because a day is added to the end before
        ' calculating.
        If dtEnd.Value < dtStart.Value Then

            e.Cancel = True

        End If

    End Sub

    Private Sub frmCalcMissing_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' These values are read back by GetControlValues on the next load.
        SaveControlValues("WRDBTasks", Me)

    End Sub

    Private Sub frmCalcMissing_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The form refuses to close while the running task cannot yet be cancelled.
        e.Cancel = (Not Cancellation.IsOKtoCancel)

    End Sub

    Private Sub txt_Validating(sender As Object, e As CancelEventArgs) Handles txtThreshold.Validating,
                                                                               txtTimestep.Validating,
                                                                               txtExtrapBasis.Validating,
                                                                               txtScanDays.Validating

        ' A zero or negative time step would keep the interpolation and extrapolation loops from
        ' ever advancing. The threshold and basis must also be positive, and none may be blank or non-numeric.
        If Not IsNumeric(DirectCast(sender, TextBox).Text) OrElse Val(DirectCast(sender, TextBox).Text) <= 0R Then e.Cancel = True

    End Sub

    Private Async Sub btnCalc_Click(sender As Object, e As EventArgs) Handles btnCalc.Click

        ' Once the button text contains "OK", a click does not run the calculation again.
        If btnCalc.Text.Contains("OK") Then Exit Sub
        ' The token source is tied to Cancellation, which FormClosing consults.
        Using TS As New CancellationTokenSourceEx(Cancellation)

            ' Get user parameters from form.
            Dim MissingThreshold As Double = Val(txtThreshold.Text)
            Dim TimeStep As Double = Val(txtTimestep.Text)
            Dim ScanDays As Double = Val(txtScanDays.Text)
            Dim ExtrapBasis As Double = Val(txtExtrapBasis.Text)

            Dim StartDate As Date = dtStart.Value
            Dim EndDate As Date = dtEnd.Value
            Dim QCode As String

            ' Add one day to the end date (so end date is inclusive)

            EndDate = EndDate.AddDays(1)

            ' GetPickList gives the code chosen in cboQCodeOut. "<Null>" stands for a null QCode
            ' in the SQL filters.
            QCode = ThisProject.GetPickList(cboQCodeOut)

            ' Validate data

            If EndDate.Subtract(StartDate).TotalHours <= 0 Then

                WarningMsg("You must enter a valid date range before continuing.", "", Nothing, False, "WRDB Warning")
                Exit Sub

            End If

            Dim DeleteFirst As Boolean = False
            Using WorkingTable = Await clsWRDBTable.CreateAsync(ThisProject, ActiveTableName, TS.Token)

                WorkingTable.BeginTransaction()

                ' Count previous interpolations, extrapolations

                Dim Where As String = $"QCode='{Replace(QCode, "'", "''")}'"
                ' SQL equality never matches null, so the "<Null>" choice needs IS NULL.
                If QCode = "<Null>" Then Where = "QCode IS NULL"
                ' BETWEEN is inclusive, so a record exactly at midnight after the picked end day
                ' is counted too.
                Dim NumToDelete As Integer = Await WorkingTable.GetCountAsync($"{Where} AND Date_Time BETWEEN {ThisProject.DB.SQLDateTime(StartDate)} AND {ThisProject.DB.SQLDateTime(EndDate)}", TS.Token)
                TS.Token.ThrowIfCancellationRequested()

                ' The prompt appears only when records with this QCode already exist in the range.
                ' Skip leaves before anything is changed, and Option2 keeps DeleteFirst False.
                If NumToDelete > 0 Then

                    ' Yes/No - Delete/Replace, Retain/Append, Skip

                    Select Case frmSelectOption.SelectOption(Me, "Calculate Missing Records", $"WARNING! {NumToDelete:N0} records were found in the Working table ({ActiveTableName}) that have the specified QCode ({QCode.Trim}). Before computing all values and adding them to the Working table, what do you want to do?", "Use this option for remainder of session", {"DELETE the existing records and REPLACE them with the new ones", "RETAIN the existing records and APPEND the new ones"})

                        Case frmSelectOption.enumResult.Button2

                        Case frmSelectOption.enumResult.Button1

                            DeleteFirst = True

                        Case frmSelectOption.enumResult.Cancel

                            Exit Sub

                    End Select

                End If

            End Using

            ' Disable the Calculate button to prevent further changes

            btnCalc.Enabled = False

            ' Get the Working table

            Using WorkingTable = Await clsWRDBTable.CreateAsync(ThisProject, clsProject.SelectedData, TS.Token)

                ' Do the calculations

                Await Calc_Missing(StartDate, EndDate, MissingThreshold, TimeStep, ExtrapBasis, cboMethod.SelectedIndex, QCode, DeleteFirst, True, chkDelete.Checked, TS.Token, ThisProg)

                ThisProg.Report(Nothing)

            End Using

        End Using

        ' Close

        Close()

    End Sub

    ''' <summary>
    ''' Interpolates across data gaps and extrapolates beyond the last observed data, adding the computed records to the active table.
    ''' </summary>
    ''' <param name="StartDate">The beginning of the date range to check</param>
    ''' <param name="EndDate">The end of the date range to check</param>
    ''' <param name="MissingThreshold">The number of hours required to define a data gap</param>
    ''' <param name="TimeStep">The number of hours between new records added to make interpolate data evenly-spaced</param>
    ''' <param name="ExtrapBasis">The number of hours of observed data before the end of data that are used to extrapolate</param>
    ''' <param name="ExtrapMethod">The extrapolation method:
    ''' Average - Constant value from mean of time period.
    ''' Linear - Linear regression from most recent time series data.
    ''' Mult - Multiple regression from nearby gauges.</param>
    ''' <param name="QCode">The QCode to assign to records that are added</param>
    ''' <param name="DeleteFirst">A flag that controls whether to delete records with the specified QCode that already exist in the table before calculations are done.</param>
    ''' <param name="ConfirmFirst">A flag that controls whether a pop-up requiring confirmation is shown before adding records.</param>
    ''' <param name="CheckValues">A flag that controls whether records with values outside of limits specified by the PCode are deleted.</param>
    ''' <param name="ct">Enables cancellation of the calculations</param>
    ''' <param name="prog">Used to report progress information</param>
    Public Async Function Calc_Missing(StartDate As Date,
                                       EndDate As Date,
                                       MissingThreshold As Double,
                                       TimeStep As Double,
                                       ExtrapBasis As Double,
                                       ExtrapMethod As enumExtrapolationMethod,
                                       QCode As String,
                                       DeleteFirst As Boolean,
                                       ConfirmFirst As Boolean,
                                       CheckValues As Boolean,
                                       ct As CancellationToken,
                                       prog As IProgress(Of clsProgress)) As Task(Of (NumAdded As Integer, NumToDelete As Integer))

        Dim Recs2Add As New List(Of clsDataRecord)
        Dim ObservedRecs As List(Of clsDataRecord) = Nothing
        Dim ListOfPCodes As New Dictionary(Of String, (Min_Limit As Double, Max_Limit As Double))
        Dim Recs2Del As New List(Of Integer)

        Await Task.Run(
            Async Function()

                ' Get the min/max limits from the support.PCodes table

                If CheckValues Then

                    Using cn = ThisProject.DB.CreateConnection

                        Await cn.OpenAsync()

                        Using rs = Await ThisProject.DB.ExecuteReaderAsync($"Select PCode,Min_Limit,Max_Limit FROM {ThisProject.FullTableName(clsProject.enumTableTypes.PCodes)} WHERE PCode Is Not NULL", cn)

                            Do While rs IsNot Nothing AndAlso rs.HasRows AndAlso rs.Read

                                Dim PCode As String = rs.GetString(0)
                                ' A null limit becomes the extreme Double value, so a PCode with
                                ' only one limit is checked on that side alone.
                                Dim MinLimit As Double = TestNull(rs.GetValue(1), Double.MinValue)
                                Dim MaxLimit As Double = TestNull(rs.GetValue(2), Double.MaxValue)

                                ' Dictionary.Add throws if the same PCode appears twice in the
                                ' reader.
                                ListOfPCodes.Add(PCode, (MinLimit, MaxLimit))

                            Loop

                        End Using

                    End Using

                End If

                Using SupportTable = Await clsWRDBTable.CreateAsync(ThisProject, ActiveTableName, ct)

                    ' Get the observed records in the date range.

                    Dim Where As String = $"(QCode<>'{Replace(QCode, "'", "''")}' OR QCode IS NULL)"
                    ' With the output QCode "<Null>", only records whose QCode is null are read as
                    ' observations.
                    If QCode = "<Null>" Then Where = "QCode IS NULL"
                    ' Records already carrying the output QCode are excluded, so earlier
                    ' calculated values never serve as observations. The sort order groups each
                    ' station, PCode and LCode together in date order, and the gap scan depends on
                    ' that order.
                    ObservedRecs = Await SupportTable.SelectRecordsAsync($"{Where} And Date_Time BETWEEN {ThisProject.DB.SQLDateTime(StartDate)} And {ThisProject.DB.SQLDateTime(EndDate)}", "Station_ID,PCode,LCode,Date_Time", ct)

                End Using

                If CheckValues Then

                    ' If there are observed data that exfceed the min/max limit specified in the PCodes table, place the RecIDs of those records in a list to be deleted.

                    For i As Integer = ObservedRecs.Count - 1 To 0 Step -1

                        Dim ThisRecord As clsDataRecord = ObservedRecs(i)
                        Dim PCode As Object = ThisRecord.PCode
                        Dim Limits As (Min_Limit As Double, Max_Limit As Double)

                        ' Records whose PCode has no row in the PCodes table are never checked
                        ' against limits.
                        If ListOfPCodes.TryGetValue(PCode, Limits) Then

                            Dim Value As Double = TestNull(ThisRecord.Result, Double.NaN)

                            ' Values equal to a limit count as out of range. A null Result becomes
                            ' NaN and is also marked for deletion.
                            If Double.IsNaN(Value) OrElse Value <= Limits.Min_Limit OrElse Value >= Limits.Max_Limit Then

                                Recs2Del.Add(ThisRecord.RecID)

                            End If

                        End If

                    Next

                End If

                ' Delete existing records

                Dim NumDeleted As Integer = 0

                Using SupportTable = Await clsWRDBTable.CreateAsync(ThisProject, ActiveTableName, ct)

                    SupportTable.BeginTransaction()

                    ' Previously calculated records are deleted inside the same transaction as the
                    ' inserts. They were already excluded from ObservedRecs, so they never feed
                    ' the calculation.
                    If DeleteFirst Then

                        ' Delete previously calculated/extrapolated values.

                        Dim Where As String = $"QCode='{Replace(QCode, "'", "''")}'"
                        If QCode = "<Null>" Then Where = "QCode IS NULL"
                        prog.Report(New clsProgress("Deleting previously calculated records"))
                        NumDeleted = Await SupportTable.DeleteRecordsAsync($"{Where} And Date_Time BETWEEN {ThisProject.DB.SQLDateTime(StartDate)} And {ThisProject.DB.SQLDateTime(EndDate)}", ct)

                    End If

                    ' Build reports

                    Dim StationIDs As New List(Of Object)
                    Dim PCodes As New List(Of Object)
                    Dim LCodes As New List(Of Object)

                    For Each Rec In ObservedRecs

                        ' Distinct values are collected in first-seen order.
                        If Not StationIDs.Contains(Rec.StationID) Then StationIDs.Add(Rec.StationID)
                        If Not PCodes.Contains(Rec.PCode) Then PCodes.Add(Rec.PCode)
                        If Not LCodes.Contains(Rec.LCode) Then LCodes.Add(Rec.LCode)

                    Next

                    Dim NumInterp As Integer
                    Dim Mean, Median, StdDev, Skew As Double
                    Dim ls As structFitStats

                    ' Every combination of the distinct values is tried. Combinations with no
                    ' observations produce an empty list and are skipped.
                    For Each Sta In StationIDs

                        For Each PCode In PCodes

                            For Each LCode In LCodes

                                ' Progress advances per station only; PCode and LCode loops within
                                ' a station do not move it.
                                prog.Report(New clsProgress($"Calculating records for station {Sta}, PCode {PCode}, LCode {LCode}", StationIDs.IndexOf(Sta) * 100.0 / StationIDs.Count, True))

                                ' Important!  This assumes that the records are sorted by station, PCode, LCode, DateTime

                                If ct.IsCancellationRequested Then Return False

                                ' This counts gaps that received at least one record, not the
                                ' number of records added.
                                NumInterp = 0
                                Dim Recs As New List(Of clsDataRecord)
                                For Each Rec In ObservedRecs

                                    ' This filter keeps the sorted order of ObservedRecs, so Recs
                                    ' is in date order.
                                    If Rec.StationID = Sta AndAlso Rec.PCode = PCode AndAlso Rec.LCode = LCode AndAlso Rec.DateTime >= StartDate AndAlso Rec.DateTime <= EndDate Then

                                        Recs.Add(Rec)

                                    End If

                                Next

                                If Recs.Count <> 0 Then

                                    Dim LastDate As Date = Date.MinValue
                                    Dim LastResult As Double = Double.MinValue

                                    ' First scan for interpolated values

                                    For Each Rec In Recs

                                        If LastDate <> Date.MinValue Then

                                            ' Add interpolated values between this Rec and last rec.

                                            Dim ThisDate As Date = Rec.DateTime
                                            Dim DiffDays As TimeSpan = ThisDate.Subtract(LastDate)
                                            Dim ThisHour As Date

                                            ' A gap must be strictly longer than the threshold.
                                            ' With a threshold of 60 h, a 60 h gap gets nothing
                                            ' and a 72 h gap gets filled.
                                            If DiffDays.TotalHours > MissingThreshold Then

                                                ThisHour = LastDate.AddHours(TimeStep)

                                                If ThisHour < Rec.DateTime Then

                                                    ' Increment the number interpolated (I will use it later to know how many records to delete which is done in a seperate loop).

                                                    NumInterp += 1

                                                End If

                                                ' New records start one step after the earlier
                                                ' observation and stop before the later one, so no
                                                ' observed timestamp is duplicated. A 72 h gap with
                                                ' a 5 h step yields records at 5, 10, …, 70 h, which
                                                ' is 14 records.
                                                Do While ThisHour < Rec.DateTime

                                                    ' No resume yet, just a new record to add.

                                                    Dim NewRec As clsDataRecord = Rec.Clone
                                                    ' The clone keeps the later observation's station,
                                                    ' PCode, LCode and other fields. Only the record ID,
                                                    ' time, QCode and Result are changed.
                                                    NewRec.RecID = Nothing
                                                    NewRec.DateTime = ThisHour
                                                    NewRec.QCode = QCode

                                                    ' Interpolate result

                                                    ThisDate = NewRec.DateTime
                                                    ' Weight is the fraction of the gap already covered.
                                                    ' For example, observations of 2 at hour 0 and 12 at
                                                    ' hour 10 with a 5-hour step give one new record at
                                                    ' hour 5, with weight 0.5 and result 7.
                                                    Dim Weight As Double = (ThisDate.ToOADate - LastDate.ToOADate) / (Rec.DateTime.ToOADate - LastDate.ToOADate)
                                                    NewRec.Result = Math.Round(LastResult + (Val(Rec.Result) - LastResult) * Weight, 5)
                                                    Recs2Add.Add(NewRec)

                                                    ' Increment to next time step

                                                    ThisHour = ThisHour.AddHours(TimeStep)

                                                Loop

                                            End If

                                        End If

                                        ' The last date and result move forward on every record,
                                        ' so each gap is interpolated between its own two bounding
                                        ' observations.
                                        LastDate = Rec.DateTime
                                        LastResult = Val(Rec.Result)

                                        ct.ThrowIfCancellationRequested()

                                    Next

                                    ' Now scan for records after last rec in range 

                                    Dim LastRecFound As New List(Of clsDataRecord)
                                    Dim dtLastRec As Date = Recs.Last.DateTime
                                    Dim ExtBasisDate As Date = dtLastRec.AddHours(-ExtrapBasis)

                                    For i As Integer = Recs.Count - 1 To 0 Step -1

                                        ' The basis window keeps records strictly after the last
                                        ' date minus ExtrapBasis. It always holds at least the
                                        ' last record, and it is filled newest first.
                                        If Recs(i).DateTime > ExtBasisDate Then LastRecFound.Add(Recs(i))

                                    Next

                                    ' Compute linear regression if there is more than one record found in basis period

                                    ' The fallback to average below holds for this series only.
                                    Dim SeriesMethod As enumExtrapolationMethod = ExtrapMethod
                                    Select Case ExtrapMethod
                                        Case enumExtrapolationMethod.Average

                                            Dim Results(LastRecFound.Count - 1) As Double
                                            For i As Integer = 0 To LastRecFound.Count - 1

                                                Results(i) = LastRecFound(i).Result

                                            Next

                                            CalcStats(Results, Mean, Median, StdDev, Skew)

                                        Case enumExtrapolationMethod.Linear

                                            ' A single record in the basis window cannot define a
                                            ' line, so its value is used as the constant.
                                            If LastRecFound.Count = 1 Then

                                                ' If only one value is found for basis period, revert to average

                                                SeriesMethod = enumExtrapolationMethod.Average
                                                Mean = LastRecFound(0).Result

                                            Else

                                                Dim Data(1, LastRecFound.Count - 1) As Double

                                                For i As Integer = 0 To LastRecFound.Count - 1

                                                    ' X values are OLE Automation dates in days, so the
                                                    ' fitted slope is per day. The extrapolated values
                                                    ' are evaluated on the same scale.
                                                    Data(0, i) = CDate(LastRecFound(i).DateTime).ToOADate
                                                    Data(1, i) = LastRecFound(i).Result

                                                Next

                                                If Not ComputeLeastSquares(Data, enumCurveFit.Linear, ls) Then Throw New InvalidOperationException("Unable to compute least squares.")

                                            End If

                                        Case enumExtrapolationMethod.Mult

                                            Throw New InvalidEnumArgumentException("The multiple regression extrapolation method is not yet supported.")

                                    End Select

                                    ' Add new records from the last rec until the last day in the range.

                                    Dim Day = dtLastRec.AddHours(TimeStep)

                                    ' EndDate is already one day past the picked end date, so
                                    ' extrapolation runs through the whole last day. The first
                                    ' extrapolated record is one time step after the last
                                    ' observation.
                                    Do While Day <= EndDate

                                        ' The clone keeps the last observation's station, PCode,
                                        ' LCode and other fields. Only the time, QCode and Result
                                        ' are replaced.
                                        Dim NewRec As clsDataRecord = Recs.Last.Clone
                                        NewRec.DateTime = Day
                                        NewRec.QCode = QCode

                                        Select Case SeriesMethod

                                            Case enumExtrapolationMethod.Average

                                                NewRec.Result = Math.Round(Mean, 5)

                                            Case enumExtrapolationMethod.Linear

                                                NewRec.Result = Math.Round(ls.Intercept + ls.Slope * Day.ToOADate, 5)

                                            Case enumExtrapolationMethod.Mult

                                        End Select

                                        Recs2Add.Add(NewRec)

                                        Day = Day.AddHours(TimeStep)

                                        ct.ThrowIfCancellationRequested()

                                    Loop

                                End If

                            Next

                        Next

                    Next

                    ' The count covers both interpolated and extrapolated records.
                    NumAdded = Recs2Add.Count

                    ' Without confirmation, the records are added and the out-of-limit records are
                    ' deleted with no prompt. The prompts are shown on the form's thread, since this runs on a worker.
                    If ConfirmFirst Then

                        If NumAdded = 0 Then

                            ' If there's no recs, tell them and exit

                            Invoke(New Func(Of DialogResult)(Function() WarningMsg("No data gaps exceeding the Missing Data Threshold were found in the selected data during the specified date range so no interpolated data will be added.\n\nThere were also no extrapolated records computed because the date range did not extend beyond the end of the data or no observed data were found within the date range from which the extrapolation could be computed.", "", Nothing, False, "WRDB Warning")))
                            ' Returning here skips the commit below.
                            Return False

                        Else

                            ' If confirmation is required, ask the user to verify

                            If Invoke(New Func(Of DialogResult)(Function() WarningMsg($"You are about to add {NumAdded:N0} interpolated/extrapolated records to table {ActiveTableName} with the assigned QCode of {QCode}.\n\nAre you sure you want to continue?", "", Nothing, False, "WRDB Warning"))) = DialogResult.Cancel Then

                                Return False

                            End If

                            ' Delete values outside of limits

                            If Recs2Del.Count > 0 Then

                                ' Declining here keeps the additions but drops every pending
                                ' deletion.
                                If Invoke(New Func(Of DialogResult)(Function() WarningMsg($"You are about to delete {Recs2Del.Count:N0} records from table {ActiveTableName} that were found to have values outside the valid limit range in the PCode table.\n\nAre you sure you want to continue?", "", Nothing, False, "WRDB Warning"))) = DialogResult.Cancel Then Recs2Del.Clear()

                            End If

                        End If

                    End If

                    ' Add records

                    For Each Rec In Recs2Add

                        Await SupportTable.InsertRecordAsync(Rec, Nothing)
                        prog.Report(New clsProgress($"Adding {Recs2Add.Count:N0} records to table {ActiveTableName}", Recs2Add.IndexOf(Rec) * 100.0 / Recs2Add.Count, True))
                        If ct.IsCancellationRequested Then Return False

                    Next Rec

                    ' Delete records where values were outside of bounds

                    Dim RecID As Integer
                    ' Out-of-limit records are removed only after all new records are inserted.
                    For Each RecID In Recs2Del

                        Await SupportTable.DeleteRecordsAsync($"RecID={RecID}", Nothing)
                        prog.Report(New clsProgress($"Deleting {Recs2Del.Count:N0} records in table {ActiveTableName}", Recs2Del.IndexOf(RecID) * 100.0 / Recs2Del.Count, True))
                        If ct.IsCancellationRequested Then Return False

                    Next

                    ' The inserts, DeleteFirst deletions and limit deletions are committed
                    ' together here.
                    Await SupportTable.CloseAsync(clsWRDBTable.enumEndTransaction.Commit, True, Nothing)

                End Using

                prog.Report(New clsProgress("Updating Support records"))

                ' Deletions are journaled separately from additions, and only when some records
                ' were actually removed.
                If DeleteFirst And NumDeleted > 0 Then AddJournalEntry(ThisProject, ActiveTableName, enumJournalEntry.UPDATED, NumDeleted, "", "Delete before calculate", "", Date.MinValue, False)

                If NumAdded > 0 Then

                    AddJournalEntry(ThisProject, ActiveTableName, enumJournalEntry.UPDATED, NumAdded, "", "Calculate Missing Data", "", Date.MinValue, False)

                    ' The tracking record is refreshed with the table's new total record count.
                    ThisProject.UpdateTrackingRecord(ActiveTableName, ThisProject.GetRecordCount(ActiveTableName, ""), True, Integer.MinValue)
                    Await ThisProject.UpdateOwnerFieldAsync(ActiveTableName)

                End If

                ApplicationSettings.ResetEditTime()

                Return True

            End Function)

        ' The counts reflect what was computed, even when the inner function returned before
        ' inserting anything.
        Return (Recs2Add.Count, Recs2Del.Count)

    End Function

    Private Async Sub cboQCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboQCodeOut.SelectionChangeCommitted

        Await QCodeSelectionCommitted(sender)

    End Sub

    Private Async Sub frmCalcMissing_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The pick list is filled only the first time the form loads.
        If cboQCodeOut.Items.Count = 0 Then Await ThisProject.FillPickListAsync(cboQCodeOut, "", "QCodes", "QCode", "QCode_Name", "(Create New)", Nothing, "", True)
        dtStart.Value = Today.Date
        dtEnd.Value = Today.Date.AddDays(1)

        ' Saved values from the last session override the defaults set above.
        GetControlValues("WRDBTasks", Me)
        ' Blank fields fall back to 60 h threshold, 5 h step, 48 days scan and 24 h basis.
        txtThreshold.Text = TestNull(txtThreshold.Text, 60)
        txtTimestep.Text = TestNull(txtTimestep.Text, 5)
        txtScanDays.Text = TestNull(txtScanDays.Text, 48)
        txtExtrapBasis.Text = TestNull(txtExtrapBasis.Text, 24)
        ' Saved dates may carry a time of day; truncating to midnight keeps the day-based range
        ' consistent.
        dtStart.Value = dtStart.Value.Date
        dtEnd.Value = dtEnd.Value.Date

        btnCalc.Enabled = True

        AdjustControlImagesDpiScale(Me)

    End Sub

    ''' <summary>
    ''' Adds a PCode to the database if it doesn't already exist in the list; returns True if successful.
    ''' </summary>
    ''' <param name="cbo">The ComboBox that contains the PCode value</param>
    ''' <returns>True if successful; an exception is thrown if an error occurs.</returns>
    Private Async Function PCodeSelectionCommitted(cbo As ComboBox) As Task(Of Boolean)

        With cbo

            If .Text = "(Create New)" Then

                Dim NewPCode As String = InputBox("Enter the new PCode you wish to add (later you can edit the Support table to add the analysis name and other fields):", "Create New PCode").ToUpper

                ' InputBox returns an empty string when cancelled, so the selection returns to the
                ' first item.
                If NewPCode = "" Then

                    .SelectedIndex = 0

                ElseIf NewPCode.Length > 10 Then

                    WarningMsg("The PCode must be no more than 10 characters.", "", Nothing, False, "WRDB Warning")

                ElseIf ThisProject.DB.GetRecordList("PCodes", "PCode", "").Contains(NewPCode) Then

                    WarningMsg("The PCode you entered already exists.", "", Nothing, False, "WRDB Warning")

                Else

                    Await ThisProject.DB.ExecuteNonQueryAsync($"INSERT INTO {ThisProject.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode) VALUES ('{NewPCode.Replace("'", "''")}')")
                    Await ThisProject.DB.UpdateRecordTimeStampAsync("PCodes", $"WHERE PCode='{NewPCode.Replace("'", "''")}'")
                    Await ThisProject.FillPickListAsync(cbo, "", "PCodes", "PCode", "Anal_Name", "(Create New)", NewPCode, "", False)

                End If

            End If

        End With

        Return True

    End Function

    ''' <summary>
    ''' Adds a QCode to the database if it doesn't already exist in the list; returns True if successful.
    ''' </summary>
    ''' <param name="cbo">The ComboBox that contains the QCode value</param>
    ''' <returns>True if successful; an exception is thrown if an error occurs.</returns>
    Private Async Function QCodeSelectionCommitted(cbo As ComboBox) As Task(Of Boolean)

        With cbo

            If .Text = "(Create New)" Then

                Dim NewQCode As String = InputBox("Enter the new QCode you wish to add (later you can edit the Support table to add the QCode name and description):", "Create New QCode").ToUpper

                If NewQCode = "" Then

                    .SelectedIndex = 0

                ElseIf NewQCode.Length > 1 Then

                    WarningMsg("The Code must be no more than 1 character.", "", Nothing, False, "WRDB Warning")

                ElseIf ThisProject.DB.GetRecordList("QCodes", "QCode", "").Contains(NewQCode) Then

                    WarningMsg("The QCode you entered already exists.", "", Nothing, False, "WRDB Warning")

                Else

                    Await ThisProject.DB.ExecuteNonQueryAsync($"INSERT INTO {clsProject.enumTableTypes.QCodes} (QCode) VALUES ('{NewQCode.Replace("'", "''")}')")
                    Await ThisProject.FillPickListAsync(cbo, "", "QCodes", "QCode", "QCode_Name", "(Create New)", NewQCode, "", False)

                End If

            End If

        End With

        Return True

    End Function

End Class
