' Aggregates the selected data into new records over time when the Calculate button is clicked.
' Records with a non-null Result are loaded, and each is keyed by one of three things: its own
' station ID, a single chosen station ID, or a Stations-table field joined in. The records are
' then grouped by station and PCode, and each group is reduced over calendar periods, distinct
' times or a rolling window. The period loop walks each group's list once with one shared index,
' so it relies on the records arriving in Date_Time order, as each retrieval requests. After
' warnings and confirmations, the results are inserted in one transaction, optionally after
' deleting records with the same codes. The forms are then refreshed, and new aggregate station
' IDs can be imported into the Stations table from a temporary tab-delimited file.
Imports WRDB.Data
Imports WRDB.Controls
Imports System.Data.Common

Partial Public Class frmCalcAgg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early Exit Sub below still runs the Finally block, so the button is re-enabled whether
    ''' the run finishes, is abandoned at a prompt, or fails.
    ''' </summary>
    Private Async Sub btnCalc_Click(sender As Object, e As System.EventArgs) Handles btnCalc.Click
        Try
            btnCalc.Enabled = False
            Using Cnx As New CancellationTokenSourceEx(Cancellation)

                MainForm.MessageTimerEnabled = False

                'Let a pending station ID selection be committed first...
                If cboStationID.Text.StartsWith("(") AndAlso cboSummaryField.SelectedIndex = 1 Then
                    ' Once the pending station selection has been handled, the handler returns
                    ' without calculating anything; the user must click Calculate again to run
                    ' with the committed selection.
                    Await StationIDSelectionCommittedAsync(cboStationID)
                    Exit Sub
                End If

                'Get the codes to be assigned to the computed records...
                Prog.Report(New clsProgress("Compiling data", False))
                ' Each code is trimmed so that stray spaces from the pick list do not end up in
                ' the stored codes or in the SQL filters built from them further down.
                Dim CCode As String = Project.GetPickList(cboCCodeOut).Trim
                Dim QCode As String = Project.GetPickList(cboQCodeOut).Trim
                Dim SCode As String = Project.GetPickList(cboSCodeOut).Trim
                Dim LCode As String = Project.GetPickList(cboLCodeOut).Trim
                ' The pick lists' "<Null>" is an empty code, stored as a null and matched with IS NULL.
                If CCode.ToUpper = "<NULL>" Then CCode = ""
                ' The "<Null>" comparison ignores case, because the code is upper-cased before it
                ' is compared.
                If QCode.ToUpper = "<NULL>" Then QCode = ""
                If SCode.ToUpper = "<NULL>" Then SCode = ""
                If LCode.ToUpper = "<NULL>" Then LCode = ""

                'Make sure a valid CCode is selected...
                If CCode.StartsWith("(Create") Then
                    ' A CCode still showing the "(Create..." pick-list entry is not a real code
                    ' and cannot be stored on the new records.
                    WarningMsg("You must select a valid CCode before continuing.", "", Nothing, False, "WRDB Warning")
                    Exit Sub
                End If

                'Retrieve the selected data...
                Dim Recs As New List(Of clsDataRecord)

                'No summary field specified -- use selected data...
                If cboSummaryField.SelectedIndex = 0 Then

                    'Get the selected data from the main project table...
                    Using Browser As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, clsProject.SelectedData, Cnx.Token)
                        ' With the first summary choice, each record keeps its own station ID, so
                        ' groups are formed per real station and PCode.
                        Recs = Await Browser.SelectRecordsAsync("Result IS NOT NULL", "Date_Time", Cnx.Token)
                    End Using

                    'Summarize on the selected station ID...
                ElseIf cboSummaryField.SelectedIndex = 1 Then

                    'Get the selected data from the main project table...
                    Using Browser As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, clsProject.SelectedData, Cnx.Token)
                        ' The same retrieval as the first summary choice is used; only the station
                        ' ID is overwritten in the loop below.
                        Recs = Await Browser.SelectRecordsAsync("Result IS NOT NULL", "Date_Time", Cnx.Token)
                    End Using

                    'Assign the selected station ID to each record...
                    For Each Rec As clsDataRecord In Recs
                        ' Every record gets the same station ID, so all selected stations merge
                        ' and the grouping below yields one group per PCode.
                        Rec.StationID = Project.GetPickList(cboStationID).Trim
                    Next

                    'Retrieve each record's summary field from the STATIONS table...
                Else

                    ' The join replaces each record's Station_ID with the chosen Stations column,
                    ' so all stations sharing that value pool into one group. Records whose
                    ' station has no row in the Stations table are dropped by the inner join. The
                    ' field name from the combo box is spliced in as a column name.
                    Dim SQL As String = String.Format("SELECT 
    NULL as RecID,
    Stations.{0} AS Station_ID, 
    Dta.Date_Time, 
    Dta.PCode, 
    Dta.CCode, 
    Dta.LCode, 
    Dta.SCode, 
    Dta.QCode, 
    Dta.Result, 
    Dta.RCode, 
    Dta.LEW_Pct, 
    Dta.Depth_M, 
    Dta.Agency, 
    Dta.Validated, 
    Dta.Owner, 
    Dta.Track_ID, 
    Dta.Create_Update 
FROM 
    {1} Dta, 
    {2} Stations 
WHERE 
    Dta.Station_ID=Stations.Station_ID 
    AND Result IS NOT NULL 
ORDER BY 
    Dta.Date_Time", cboSummaryField.Text, Project.FullTableName(clsProject.enumTableTypes.Selected), Project.FullTableName(clsProject.enumTableTypes.Stations))

                    ' Each row array arrives in the column order of the SELECT above, with a null
                    ' RecID first, and that array is what is handed to the record constructor.
                    For Each record As Object() In Await Project.DB.GetRecordListAsync(SQL)
                        Recs.Add(New clsDataRecord(record))
                    Next

                End If

                'Make sure at least one record is found...
                If Recs Is Nothing OrElse Recs.Count = 0 Then
                    ' An empty list can come from any of the three retrieval paths, including a
                    ' join that matched no stations.
                    WarningMsg("There are no selected records.", "", Nothing, False, "WRDB Warning")
                    Exit Sub
                End If

                'Sort records into station|pcode groups...
                Dim Groups As New SortedDictionary(Of String, List(Of clsDataRecord))
                ' A SortedDictionary orders the groups by key, and each list keeps the Date_Time
                ' order of Recs, which the period logic depends on.
                For Each Rec As clsDataRecord In Recs
                    With Rec
                        ' The key is the station ID and the PCode run together with no separator.
                        ' With a summary field, the station ID here is the summary value.
                        Dim Key As String = .StationID & .PCode
                        If Groups.ContainsKey(Key) = False Then
                            Groups.Add(Key, New List(Of clsDataRecord))
                        End If
                        Groups(Key).Add(Rec)
                    End With
                Next

                'Determine what aggregation and operation the user desires...
                Dim Aggregate As enumAggregate = cboAggregation.SelectedIndex
                Dim Operation As enumOperation = cboOperation.SelectedIndex
                Dim OperationSeason As enumOperation = cboOperationSeason.SelectedIndex

                'Disallow certain combinations of aggregation/operation options...
                If Aggregate = enumAggregate.Rolling And Operation = enumOperation.Sum Then
                    WarningMsg("You cannot select the Rolling Average Aggregation Period and Total Operation at the same time.", "", Nothing, False, "WRDB Warning")
                    Exit Sub
                ElseIf Aggregate >= 10 And Operation = enumOperation.Interpolate Then
                    WarningMsg("You cannot select this Aggregation Period and Interpolate Operation at the same time.", "", Nothing, False, "WRDB Warning")
                    Exit Sub
                End If

                'Create list to hold results (averaged records)...
                Dim Result As New List(Of clsDataRecord)

                'Create a list of StationIDs (if SummaryField is not stationid) to create stations table...
                Dim AppendStationIDs As New List(Of String)

                ' Both flags are collected across all groups, and their warnings are shown only
                ' after every group has been computed.
                Dim ResultsErr2 As Boolean = False 'Set True if duplicate DateTime values found
                Dim ResultsErr1 As Boolean = False 'Set True if disparity in DepthM and/or LEWPct
                Dim NumberOfObservations As Integer = 0
                ' This variable is declared outside the loops and is overwritten for every period
                ' before each use.
                Dim AssignedDateTime As Date

                'Get the number of observations for rolling averages...
                If Aggregate = enumAggregate.Rolling Then
                    ' The InputBox returns an empty string when the user cancels, which ends the
                    ' run at the next line.
                    Dim s As String = InputBox("Enter the number of consecutive observations what will be used to compute the rolling averages:", "Aggregate Data", 7)
                    If s = "" Then Exit Sub
                    ' Val turns non-numeric text into 0, which fails the check below. Assigning
                    ' the result to an Integer rounds it, so an entry like 3.5 becomes 4, no
                    ' longer equals Val(s), and is rejected.
                    NumberOfObservations = Val(s)
                    If NumberOfObservations <= 0 Or Not (NumberOfObservations = Val(s)) Then
                        WarningMsg("You must enter a positive integer for the number of observations!", "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    End If
                End If

                'Loop through each group...
                For Each Kvp As KeyValuePair(Of String, List(Of clsDataRecord)) In Groups

                    'Representative record (to compare depth and width against)...
                    Dim RecRep As clsDataRecord = Kvp.Value(0)
                    ' Every later record's depth and LEW are compared with these values for the
                    ' mismatch warning (a missing value is clsDataRecord.MinValue in both).
                    Dim RecRepDepthM As Double = RecRep.DepthM
                    ' The representative is the earliest record of the group, because the list is
                    ' in date order.
                    Dim RecRepLEWPct As Double = RecRep.LEWPct

                    'Remember the station IDs to be appended to the stations table...
                    If cboSummaryField.SelectedIndex > 0 AndAlso chkAppendStations.Checked AndAlso AppendStationIDs.Contains(RecRep.StationID) = False Then AppendStationIDs.Add(RecRep.StationID)
                    RecRep = Nothing

                    'Rolling averages are computed from consecutive observations...
                    If Aggregate = enumAggregate.Rolling Then

                        'Calculate rolling averages, but only if there are enough records...
                        If Kvp.Value.Count >= NumberOfObservations Then
                            ' The window is centred on index ii, with N\2 records on each side.
                            ' For N = 7 and 10 records, ii runs from 3 to 6, giving 4 averages
                            ' from windows 0–6 through 3–9. For an even N such as 4, the span ii±2
                            ' covers five positions. The bounds test drops any index outside the
                            ' list, so Tot, not N, is the divisor.
                            For ii As Integer = Int((NumberOfObservations + 1) / 2) - 1 To Kvp.Value.Count - Int(NumberOfObservations / 2) - 1

                                'Calculate average of the desired number of records...
                                Dim ResultSum As Double = 0 : Dim Tot As Integer = 0
                                ' The bounds test matters for even counts, where the first window
                                ' starts at index −1.
                                For jj As Integer = ii - NumberOfObservations \ 2 To ii + NumberOfObservations \ 2
                                    If jj >= 0 And jj < Kvp.Value.Count Then
                                        ResultSum += Kvp.Value(jj).Result
                                        Tot += 1
                                    End If
                                Next

                                'Create a new record at the date & time of the center record...
                                With Kvp.Value(ii)
                                    ' The averaged record takes the centre record's time, station,
                                    ' PCode, LEW and depth, along with the output codes. Its
                                    ' second code argument is empty.
                                    Dim RollAvgRec As New clsDataRecord(.StationID, .DateTime, .PCode, ResultSum / Tot, CCode, "", .LEWPct, .DepthM, .Agency, False, Nothing, LCode, SCode, QCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                    ' This is the same depth/LEW mismatch test used for period
                                    ' aggregation, applied here to each centre record.
                                    If .DepthM <> RecRepDepthM Or .LEWPct <> RecRepLEWPct Then
                                        ResultsErr1 = True
                                    End If
                                    Result.Add(RollAvgRec)
                                End With

                            Next
                        End If

                    Else

                        'Determine the summarized DateTime value for the first record...
                        Dim DateTimeVal As Date = Kvp.Value(0).DateTime
                        Dim FirstDateTime As Date = DateTimeVal
                        ' StartDate is the user's start month and day in the first record's year.
                        ' A day index that does not exist in that month makes the Date constructor
                        ' throw, and the Catch block reports the error.
                        Dim StartDate As New Date(FirstDateTime.Year, cboMonth1.SelectedIndex + 1, cboDay1.SelectedIndex + 1)

                        ' These two are only used by the Distinct aggregation. DistinctIdx is the
                        ' position of the distinct time whose interval is being filled.
                        Dim DistinctDates As List(Of Date) = Nothing : Dim DistinctIdx As Integer = 0
                        Select Case Aggregate

                            'AGGREGATE ON UNIQUE DATE VALUES FOUND AMONG ALL RECORDS...
                            Case enumAggregate.Distinct
                                FirstDateTime = DateTimeVal
                                DistinctDates = New List(Of Date)

                                For Each DATA As clsDataRecord In Kvp.Value
                                    ' The dates are gathered in list order, so the list ends up
                                    ' ascending and each value appears once.
                                    If DistinctDates.Contains(DATA.DateTime) = False Then
                                        DistinctDates.Add(DATA.DateTime)
                                    End If
                                Next

                                'AGGREGATE EVERY SECOND...
                            Case enumAggregate.Second
                                ' The start of the first period is the first record's time,
                                ' truncated to the unit of the aggregation.
                                FirstDateTime = New Date(FirstDateTime.Year, FirstDateTime.Month, FirstDateTime.Day, FirstDateTime.Hour, FirstDateTime.Minute, FirstDateTime.Second)

                                'AGGREGATE EVERY MINUTE...
                            Case enumAggregate.Minute
                                FirstDateTime = New Date(FirstDateTime.Year, FirstDateTime.Month, FirstDateTime.Day, FirstDateTime.Hour, FirstDateTime.Minute, 0)

                                'AGGREGATE EVERY HOUR...
                            Case enumAggregate.Hour
                                FirstDateTime = New Date(FirstDateTime.Year, FirstDateTime.Month, FirstDateTime.Day, FirstDateTime.Hour, 0, 0)

                                'AGGREGATE EVERY DAY...
                            Case enumAggregate.Day
                                FirstDateTime = New Date(FirstDateTime.Year, FirstDateTime.Month, FirstDateTime.Day)

                                'AGGREGATE EVERY WEEK...
                            Case enumAggregate.Week
                                FirstDateTime = New Date(FirstDateTime.Year, FirstDateTime.Month, FirstDateTime.Day)
                                ' DayOfWeek counts Sunday as 0, so a Wednesday moves back three
                                ' days and weeks run from Sunday to Saturday.
                                FirstDateTime = FirstDateTime.AddDays(-FirstDateTime.DayOfWeek)

                                'AGGREGATE EVERY MONTH...
                            Case enumAggregate.Month
                                FirstDateTime = New Date(FirstDateTime.Year, FirstDateTime.Month, 1)

                                'AGGREGATE EVERY CALENDAR YEAR...
                            Case enumAggregate.CalendarYear
                                FirstDateTime = New Date(FirstDateTime.Year, 1, 1)

                                'AGGREGATE EVERY WATER YEAR...
                            Case enumAggregate.WaterYear
                                ' A record in months 1 through 9 belongs to the water year that
                                ' began on October 1 of the year before. A record in month 11 of
                                ' year Y belongs to the one that began on October 1 of Y.
                                FirstDateTime = New Date(IIf(FirstDateTime.Month < 10, FirstDateTime.Year - 1, FirstDateTime.Year), 10, 1)

                                'AGGREGATE EVERY CLIMATIC YEAR (STARTING APRIL 1)...
                            Case enumAggregate.ClimaticYear
                                ' A record in months 1 through 3 belongs to the climatic year that
                                ' began on April 1 of the year before.
                                FirstDateTime = New Date(IIf(FirstDateTime.Month < 4, FirstDateTime.Year - 1, FirstDateTime.Year), 4, 1)

                                'AGGREGATE FOR USER-DEFINED GROWING SEASON (USER CONFIGURABLE)...
                            Case enumAggregate.Growing
                                Dim FirstDayOfYear As Integer = FirstDateTime.DayOfYear
                                ' The second month/day pair is where a growing season ends, and
                                ' the first pair is where it starts.
                                Dim GrowingSeasonStart As New Date(FirstDateTime.Year, cboMonth2.SelectedIndex + 1, cboDay2.SelectedIndex + 1)
                                ' If the first record comes before that year's season end, the
                                ' first season starts in the same year; otherwise it starts the
                                ' next year. With a season running from month 4 to month 10, a
                                ' record in month 2 gives month 4 of the same year, and a record
                                ' in month 11 gives month 4 of the next year.
                                FirstDateTime = New Date(IIf(FirstDayOfYear < GrowingSeasonStart.DayOfYear, FirstDateTime.Year,
                                                             FirstDateTime.Year + 1), cboMonth1.SelectedIndex + 1, cboDay1.SelectedIndex + 1)

                                'AGGREGATE EVERY SEASON...
                            Case enumAggregate.Season
                                ' Eight three-month steps, starting from the chosen month and day
                                ' of the year before, cover two years. The first step whose range
                                ' holds the first record becomes the start of the first season.
                                For ii As Integer = 0 To 7
                                    Dim SeasonStart As New Date(FirstDateTime.Year - 1, 1, 1)
                                    SeasonStart = SeasonStart.AddDays(StartDate.DayOfYear - 1)
                                    Dim SelectedSeasonStart As Date = SeasonStart.AddMonths(ii * 3)
                                    Dim SelectedSeasonEnd As Date = SelectedSeasonStart.AddMonths(3)                'End of selected season
                                    If FirstDateTime >= SelectedSeasonStart And FirstDateTime < SelectedSeasonEnd Then
                                        FirstDateTime = SelectedSeasonStart : Exit For
                                    End If
                                Next

                                'AGGREGATE BY THE YEARLY CALENDAR DATE SELECTED BY THE USER; FOR EXAMPLE MAY 15...
                            Case enumAggregate.SeasonAnnual
                                ' The first period begins at the chosen month and day in the first
                                ' record's year, or in the year before when the record comes earlier.
                                FirstDateTime = IIf(FirstDateTime < StartDate, StartDate.AddYears(-1), StartDate)

                        End Select

                        'Find the first record of the first aggregation period...
                        Dim RecIdx As Integer = 0
                        Dim Curr As Date = FirstDateTime
                        ' The interval count only affects the Second, Minute and Hour steps; the
                        ' longer aggregations always advance by one unit.
                        Dim Incr As Integer = udNumber.Value

                        ' For growing seasons, records before the first season start are passed
                        ' over. If all of them are earlier, Continue For moves on to the next
                        ' group without producing any output.
                        If Aggregate = enumAggregate.Growing And Kvp.Value(0).DateTime < Curr Then

                            'Skip the records before the start of the first growing season...
                            Do
                                RecIdx += 1
                                If RecIdx > Kvp.Value.Count - 1 Then Continue For
                                DateTimeVal = Kvp.Value(RecIdx).DateTime
                            Loop While DateTimeVal < Curr
                            Curr = FirstDateTime

                        End If

                        'Aggregate each period...
                        Do

                            'Advance to the next aggregate interval...
                            Select Case Aggregate
                                ' The next distinct time closes the current interval, so equal
                                ' times fall together. The last interval is closed one day after
                                ' the last distinct time so that it takes every remaining record.
                                Case enumAggregate.Distinct
                                    If DistinctIdx = DistinctDates.Count - 1 Then 'Final time interval must extend to the end of the dataset
                                        Curr = DateTimeVal.AddDays(1)
                                    Else
                                        Curr = DistinctDates(DistinctIdx + 1)
                                    End If
                                ' From here on Curr is the exclusive end of the current period:
                                ' with hourly steps of 2 starting at 12:00, the first period
                                ' covers 12:00 up to, but not including, 14:00.
                                Case enumAggregate.Second : Curr = Curr.AddSeconds(Incr)
                                Case enumAggregate.Minute : Curr = Curr.AddMinutes(Incr)
                                Case enumAggregate.Hour : Curr = Curr.AddHours(Incr)
                                Case enumAggregate.Day : Curr = Curr.AddDays(1)
                                Case enumAggregate.Week : Curr = Curr.AddDays(7)
                                Case enumAggregate.Month : Curr = Curr.AddMonths(1)
                                Case enumAggregate.CalendarYear, enumAggregate.ClimaticYear, enumAggregate.WaterYear, enumAggregate.SeasonAnnual : Curr = Curr.AddYears(1)
                                ' A growing period ends at the season-end month and day in the
                                ' year of its start.
                                Case enumAggregate.Growing : Curr = New Date(Curr.Year, cboMonth2.SelectedIndex + 1, cboDay2.SelectedIndex + 1)
                                Case enumAggregate.Season : Curr = Curr.AddMonths(3)
                            End Select

                            'Initialize 4 lists, each of which holds values corresponding to each season (starting with the selected month)
                            Dim SeasonValues(3) As List(Of Double)
                            For ii As Integer = 0 To 3
                                SeasonValues(ii) = New List(Of Double)
                            Next
                            Dim DepthVals As New List(Of Double)

                            'Representative record of this aggregation period...
                            Dim RecordRep As clsDataRecord = Kvp.Value(RecIdx)

                            'Collect the records that fall within the current aggregation period...
                            Do

                                Dim Rec As clsDataRecord = Kvp.Value(RecIdx)
                                If Operation = enumOperation.Interpolate Then

                                    'Create a record for the first value if it falls on the start of the first aggregation period...
                                    If RecIdx = 0 AndAlso DateTimeVal = FirstDateTime Then
                                        Dim DistRec As New clsDataRecord(Rec.StationID, DateTimeVal, Rec.PCode, Rec.Result, CCode, "", Rec.LEWPct, Rec.DepthM, Rec.Agency, False, Nothing, LCode, SCode, QCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                        Result.Add(DistRec)
                                    ElseIf RecIdx = Kvp.Value.Count - 1 AndAlso Rec.DateTime < Curr Then
                                        'Final record falls within the aggregation period
                                        Exit Do
                                    End If

                                End If

                                'Stop when the record has passed the end of the aggregation period...
                                Dim jj As Integer = 0
                                DateTimeVal = Rec.DateTime
                                ' A record at or after Curr belongs to a later period. It stays at
                                ' RecIdx and is the first one read next time. If the very first
                                ' record is already past Curr, the period is empty and produces no
                                ' record.
                                If DateTimeVal >= Curr Then Exit Do

                                If Aggregate = enumAggregate.SeasonAnnual Then
                                    For jj = 0 To 3
                                        ' A record earlier in the year than the start date belongs
                                        ' to the yearly cycle that began the year before. With a
                                        ' start in month 5, a record in month 3 of Y falls in the
                                        ' cycle from month 5 of Y−1 and lands in quarter jj = 3.
                                        Dim SeasonStart As New Date(DateTimeVal.Year + IIf(DateTimeVal.DayOfYear < StartDate.DayOfYear, -1, 0), 1, 1)
                                        SeasonStart = SeasonStart.AddDays(StartDate.DayOfYear - 1)
                                        Dim SelectedSeasonStart As Date = SeasonStart.AddMonths(jj * 3)
                                        Dim SelectedSeasonEnd As Date = SelectedSeasonStart.AddMonths(3)                'End of selected season
                                        If DateTimeVal >= SelectedSeasonStart And DateTimeVal < SelectedSeasonEnd Then
                                            SeasonValues(jj).Add(Rec.Result)
                                        End If
                                    Next
                                Else
                                    SeasonValues(0).Add(Rec.Result)
                                End If

                                'Add current depth to compute the average depth for the group of records...
                                If TestNull(Rec.DepthM, Nothing) IsNot Nothing Then
                                    DepthVals.Add(Rec.DepthM)
                                End If

                                'Check for duplicate dates...
                                If RecIdx > 0 Then
                                    ' Times are compared with the previous record of the group
                                    ' even when it lies in an earlier period, so any two equal
                                    ' times in the group set the flag.
                                    Dim ThisTimeSpan As TimeSpan = DateTimeVal.Subtract(CDate(Kvp.Value(RecIdx - 1).DateTime))
                                    If ThisTimeSpan.TotalSeconds = 0 Then ResultsErr2 = True
                                End If
                                RecIdx += 1
                                ' Running off the end of the list closes the current period; the
                                ' outer loop condition then ends the group.
                                If RecIdx > Kvp.Value.Count - 1 Then Exit Do

                                'Check for disparities in LEW & Depth
                                If Rec.DepthM <> RecRepDepthM Or Rec.LEWPct <> RecRepLEWPct Then
                                    ResultsErr1 = True
                                End If

                            Loop

                            'Assign the date & time of the aggregated record based on the user-selected preference...
                            Dim AggDateTime As Date
                            Select Case Aggregate
                                Case enumAggregate.Distinct
                                    ' A Distinct record is stamped with the distinct time that
                                    ' opened its interval, and the date choice is ignored.
                                    AssignedDateTime = DistinctDates.Item(DistinctIdx)
                                Case enumAggregate.Second
                                    ' Choose picks by the assigned-date option: start, middle or
                                    ' end of the period. With 2-hour steps and Curr at 14:00, this
                                    ' gives 12:00, 13:00 or 14:00. An interval of 1 minute has a
                                    ' midpoint 30 seconds in.
                                    AssignedDateTime = Curr.AddSeconds(Choose(cboAssignedDateTime.SelectedIndex + 1, -Incr, -Incr / 2, 0))
                                Case enumAggregate.Minute
                                    AssignedDateTime = Curr.AddMinutes(Choose(cboAssignedDateTime.SelectedIndex + 1, -Incr, -Incr / 2, 0))
                                Case enumAggregate.Hour
                                    AssignedDateTime = Curr.AddHours(Choose(cboAssignedDateTime.SelectedIndex + 1, -Incr, -Incr / 2, 0))
                                Case enumAggregate.Day
                                    AssignedDateTime = Curr.AddDays(Choose(cboAssignedDateTime.SelectedIndex + 1, -1, -0.5, 0))
                                Case enumAggregate.Week
                                    ' For weeks, the end option steps back one day from Curr,
                                    ' giving the Saturday of the Sunday-to-Saturday week rather
                                    ' than the next Sunday.
                                    AssignedDateTime = Curr.AddDays(Choose(cboAssignedDateTime.SelectedIndex + 1, -7, -7 / 2, -1))
                                Case enumAggregate.Month
                                    AggDateTime = Curr.AddMonths(Choose(cboAssignedDateTime.SelectedIndex + 1, -1, -1, 0))
                                    ' With Curr at the first of the next month, this gives the
                                    ' first of the period's month, the 15th, or the last day of
                                    ' the month.
                                    AssignedDateTime = AggDateTime.AddDays(Choose(cboAssignedDateTime.SelectedIndex + 1, 0, 14, -1))
                                Case enumAggregate.CalendarYear, enumAggregate.ClimaticYear, enumAggregate.WaterYear, enumAggregate.SeasonAnnual
                                    AggDateTime = Curr.AddYears(Choose(cboAssignedDateTime.SelectedIndex + 1, -1, -1, 0))
                                    AssignedDateTime = AggDateTime.AddDays(Choose(cboAssignedDateTime.SelectedIndex + 1, 0, 183, -1))
                                    ' The middle option for yearly periods is replaced by six
                                    ' months after the period start, instead of the 183 days
                                    ' chosen by Choose above.
                                    If cboAssignedDateTime.SelectedIndex = 1 Then
                                        AggDateTime = Curr.AddYears(-1)
                                        AssignedDateTime = AggDateTime.AddMonths(6)
                                    End If
                                Case enumAggregate.Growing
                                    ' For growing seasons the start and middle options give the
                                    ' same date, the season start in Curr's year; the end option
                                    ' gives the day before the season end.
                                    AssignedDateTime = Choose(cboAssignedDateTime.SelectedIndex + 1, New Date(Curr.Year, cboMonth1.SelectedIndex + 1, cboDay1.SelectedIndex + 1), New Date(Curr.Year, cboMonth1.SelectedIndex + 1, cboDay1.SelectedIndex + 1), Curr.AddDays(-1))
                                Case enumAggregate.Season
                                    AggDateTime = Curr.AddMonths(Choose(cboAssignedDateTime.SelectedIndex + 1, -3, -2, 0))
                                    ' With Curr three months past the season start, the middle
                                    ' option lands one month and 15 days into the season.
                                    AssignedDateTime = AggDateTime.AddDays(Choose(cboAssignedDateTime.SelectedIndex + 1, 0, 15, -1))
                            End Select

                            'Add the record...
                            Select Case Aggregate
                                ' A yearly record is written only when all four quarters have
                                ' data. Each quarter is reduced with the main operation, and the
                                ' four results are reduced again with the seasonal operation.
                                Case enumAggregate.SeasonAnnual
                                    'Only create a record if every season has values
                                    Dim ResultValues As New List(Of Double)
                                    Dim blnExitForLoop As Boolean = False
                                    For jj As Integer = 0 To 3
                                        If SeasonValues(jj).Count = 0 Then
                                            blnExitForLoop = True
                                            Exit For
                                        Else
                                            ResultValues.Add(Compute(SeasonValues(jj), Operation))
                                        End If
                                    Next
                                    If blnExitForLoop = False Then
                                        Dim ResultValue As Double = Compute(ResultValues, OperationSeason)
                                        ' Depth is left empty on yearly records.
                                        Dim RecAdd As New clsDataRecord(RecordRep.StationID, AssignedDateTime, RecordRep.PCode, ResultValue, CCode, "", RecordRep.LEWPct, Nothing, RecordRep.Agency, False, Nothing, LCode, SCode, QCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                        Result.Add(RecAdd)
                                    End If

                                Case Else
                                    ' RecIdx now points at the first record at or after the
                                    ' boundary, and RecIdx − 1 at the last record before it. When
                                    ' RecIdx is 0, nothing precedes the boundary and no value is
                                    ' written.
                                    If Operation = enumOperation.Interpolate AndAlso RecIdx > 0 Then
                                        Dim Val0 As Double = Kvp.Value(RecIdx - 1).Result
                                        Dim IntResult As Double
                                        If RecIdx <= Kvp.Value.Count - 1 Then
                                            Dim Val1 As Double = Kvp.Value(RecIdx).Result
                                            ' This is linear interpolation in seconds between the
                                            ' two neighbouring records. With 10 at 00:00, 20 at
                                            ' 02:00 and an assigned time of 01:00, the result is
                                            ' 10 + 10 × 3600/7200 = 15.
                                            IntResult = Val0 + (Val1 - Val0) * (AssignedDateTime.Subtract(CDate(Kvp.Value(RecIdx - 1).DateTime)).TotalSeconds / CDate(Kvp.Value(RecIdx).DateTime).Subtract(CDate(Kvp.Value(RecIdx - 1).DateTime)).TotalSeconds)
                                        Else
                                            ' Past the end of the list, the last value is carried
                                            ' forward.
                                            IntResult = Val0
                                        End If
                                        Dim IntRec As New clsDataRecord(RecordRep.StationID, AssignedDateTime, RecordRep.PCode, IntResult, CCode, "", RecordRep.LEWPct, Nothing, RecordRep.Agency, False, Nothing, LCode, SCode, QCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                        Result.Add(IntRec)
                                    ElseIf SeasonValues(0).Count > 0 Then
                                        Dim ResultValue As Double = Compute(SeasonValues(0), Operation)
                                        ' The depth written is the mean of the non-empty depths of
                                        ' the period. It is left empty when the period had none.
                                        Dim DepthValue As Double = Compute(DepthVals, enumOperation.Mean)

                                        Dim RecAdd As New clsDataRecord(RecordRep.StationID, AssignedDateTime, RecordRep.PCode, ResultValue, CCode, "", RecordRep.LEWPct, IIf(DepthVals.Count = 0, Nothing, DepthValue), RecordRep.Agency, False, Nothing, LCode, SCode, QCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                        Result.Add(RecAdd)
                                    End If
                            End Select

                            'For user-defined aggregate periods (growing seasons), jump to the start of the next aggregated period...
                            If Aggregate = enumAggregate.Growing Then
                                ' After a growing season has been written, records up to the next
                                ' season start in the following year are skipped, and Curr is
                                ' moved to that start so the next loop pass can step it to the
                                ' season end.
                                Dim GrowingSeasonStart As New Date(Curr.Year + 1, cboMonth1.SelectedIndex + 1, cboDay1.SelectedIndex + 1)
                                Do While RecIdx <= Kvp.Value.Count - 1
                                    DateTimeVal = Kvp.Value(RecIdx).DateTime
                                    If DateTimeVal >= GrowingSeasonStart Then Exit Do
                                    RecIdx += 1
                                Loop
                                Curr = GrowingSeasonStart
                            End If

                            'When interpolating, stop at the final record...
                            If Operation = enumOperation.Interpolate AndAlso RecIdx = Kvp.Value.Count - 1 Then Exit Do

                            'Advance to next 'DistinctIdx' if 'Distinct' aggregation is the method of selection...
                            If Aggregate = enumAggregate.Distinct Then DistinctIdx += 1

                        Loop While RecIdx <= Kvp.Value.Count - 1

                    End If

                Next
                Prog.Report(Nothing)

                'Warn user of potential invalid or duplicate data...
                If cboSummaryField.SelectedIndex = 0 AndAlso ResultsErr2 AndAlso Aggregate <> enumAggregate.Distinct AndAlso WarningMsg("One or more duplicate dates were found for a given station and PCode. This may be due to data having multiple CCodes included in the selected dataset (such as from a previous data aggregation operation). Do you want to continue?", "", Nothing, False, "WRDB Warning") = Windows.Forms.DialogResult.Cancel Then Exit Sub
                If ResultsErr1 AndAlso Aggregate <> enumAggregate.Distinct AndAlso WarningMsg("One or more calculated records were based on source records having non-constant depths or widths. Do you want to continue?", "", Nothing, False, "WRDB Warning") = Windows.Forms.DialogResult.Cancel Then Exit Sub

                'Get the selected table from the active browser or the dropdown combo box...
                Dim DestTable As String = cboTableName.Text
                ' "(Current Table)" stands for the table open in the active browser.
                If cboTableName.Text = "(Current Table)" Then DestTable = ActiveBrowser.FullTableName

                'Confirm operation with user...
                If MessageBox.Show(String.Format("You are about to append {0} computed values to the selected Working table ({1}). The calculated values will use the specified CCode ({2}), QCode ({3}), SCode ({4}), and LCode ({5}). The Depth field will contain the number of records aggregated.\n\nBecause the table will be permanently modified, it may be difficult to undo this operation. Are you sure you want to continue?", Result.Count, DestTable, CCode, QCode, SCode, LCode).ToFmt, "Aggregate Data", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub

                Using Browser As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, DestTable, Cnx.Token)

                    'Check to see if any records with the same codes are present and whether or not the user wants to delete them...
                    Dim NumRecs As Integer = Await Browser.GetCountAsync("CCode" & IIf(CCode = "", " IS NULL", String.Format("='{0}'", CCode.Replace("'", "''"))), Cnx.Token)
                    If NumRecs > 0 Then

                        Select Case MessageBox.Show(String.Format("Before computing all values, do you want to delete all {0:N0} existing records in this Working table that have the specified CCode ({1}), QCode ({2}), SCode ({3}), and LCode ({4})?", NumRecs, CCode, QCode, SCode, LCode), "Aggregate Data", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            Case Windows.Forms.DialogResult.Yes
                                Prog.Report(New clsProgress("Deleting old records..."))
                                ' The delete matches all four output codes. Each empty code
                                ' becomes an IS NULL test, and every other code is quoted with its
                                ' quotes doubled.
                                Await Browser.DeleteRecordsAsync(String.Format("CCode{0} AND 
                                                      QCode{1} AND 
                                                      SCode{2} AND 
                                                      LCode{3}", IIf(CCode = "", " IS NULL", String.Format("='{0}'", CCode.Replace("'", "''"))), IIf(QCode = "", " IS NULL", String.Format("='{0}'", QCode.Replace("'", "''"))), IIf(SCode = "", " IS NULL", String.Format("='{0}'", SCode.Replace("'", "''"))), IIf(LCode = "", " IS NULL", String.Format("='{0}'", LCode.Replace("'", "''")))), Cnx.Token)
                            Case Windows.Forms.DialogResult.Cancel
                                Exit Sub
                            Case Windows.Forms.DialogResult.No
                                'Keep the existing records
                        End Select

                    End If
                    Prog.Report(Nothing)

                    'Insert records...
                    Prog.Report(New clsProgress("Saving computed values..."))
                    ' All inserts run inside one transaction, which the CloseAsync call below
                    ' commits.
                    Dim RecIdx As Integer = 0 : Browser.BeginTransaction()
                    For Each Rec As clsDataRecord In Result
                        Rec.RecID = Nothing

                        'Save tall table record...
                        If Await Browser.InsertRecordAsync(Rec, Cnx.Token) = False Then
                            WarningMsg("Unable to update table.", "", Nothing, False, "WRDB Warning")
                            Exit Sub
                        End If
                        RecIdx += 1

                        'Update progress report...
                        Prog.Report(New clsProgress("Saving computed values...", RecIdx, Result.Count - 1, False))
                        ' A cancellation leaves the loop early, but the transaction is still
                        ' committed, so the records inserted so far are kept.
                        If Cancellation.IsCancellationRequested Then Exit For

                    Next
                    Await Browser.CloseAsync(clsWRDBTable.enumEndTransaction.Commit, True, Cnx.Token)

                    'Reset edit tracking time...
                    ApplicationSettings.ResetEditTime()

                    'Add entry to journal file...
                    frmJournal.AddJournalEntry(Project, DestTable, frmJournal.enumJournalEntry.Calculate, Result.Count, "", String.Format("Aggregate: {0}; Operation: {1}", Aggregate, Operation), "", Date.MinValue, False)

                End Using

                'Update tracking record...
                Project.UpdateTrackingRecord(DestTable, Project.GetRecordCount(DestTable, ""), True, Integer.MinValue)
                ' The tracking record and the owner field are updated only after the Using block
                ' has closed the destination table.
                Await Project.UpdateOwnerFieldAsync(DestTable)

                'Refresh all forms...
                Await RefreshAllFormsAsync(Prog)
                Await MainForm.OpenDataTableAsync(DestTable, Prog, Nothing, "")

                '-----------------------------------------------------------------------------
                '****************     APPEND NEW STATIONIDS TO STATION TABLE    *******************
                '- If user selected a Summary Field and the Append option is checked
                '- For a selected Summary Field, retrieve data from the Stations table to complete the fields in the
                '  Stations import file, including name, coords, type, etc.
                '-----------------------------------------------------------------------------
                If cboSummaryField.SelectedIndex > 0 AndAlso chkAppendStations.Checked AndAlso AppendStationIDs.Count > 0 AndAlso WarningMsg(String.Format("Do you want to update the Stations table with the {0} new values associated with the spatial aggregation field ({1})?", AppendStationIDs.Count, cboSummaryField.Text.Replace("(", "").Replace(")", "")), "", Nothing, False, "WRDB Warning") <> Windows.Forms.DialogResult.Cancel Then

                    Using TempPath As New clsTempPath
                        Dim ImpFile As String = IO.Path.Combine(TempPath.Path, "Stations.txt")

                        ' The writer is disposed, and so flushed and closed, before the import
                        ' below reads the file.
                        Using Writer As New IO.StreamWriter(ImpFile)
                            'Write the header line...
                            Await Writer.WriteLineAsync(("Station_ID\tStation_Name\tStation_Type\tLatitude\tLongitude\tRiver_Mile\tOther\t" & cboSummaryField.Text).Replace("\t", vbTab))

                            For jj As Integer = 0 To AppendStationIDs.Count - 1
                                Prog.Report(New clsProgress("Updating stations table", jj, AppendStationIDs.Count, True))
                                If Cancellation.IsCancellationRequested Then Exit For

                                Dim StationID As String = AppendStationIDs(jj)

                                'Gather the station information...
                                Dim Latitude As Double = 0 : Dim Longitude As Double = 0 : Dim Cnt As Integer = 0
                                Dim StationName As String = "" : Dim StationType As String = "Spatial Aggregate on " & cboSummaryField.Text : Dim RiverMile As String = "" : Dim OtherInfo As String = ""
                                Dim SQL As String
                                Select Case cboSummaryField.Text

                                    Case "Branch_ID"
                                        ' A separate connection is opened for each station ID and
                                        ' disposed once its branch row has been read.
                                        Using DBase As DbConnection = Project.DB.CreateConnection()

                                            'Open a connection to the database...
                                            DBase.Open()

                                            'Get branch information from the Branches table...
                                            Using DR As DbDataReader = Await Project.DB.ExecuteReaderAsync(String.Format("SELECT Branch_Name,DS_Branch_ID,DS_Branch_RM FROM Branches WHERE Branch_ID='{0}'", StationID.Replace("'", "''")), DBase)
                                                If DR IsNot Nothing AndAlso DR.HasRows = True AndAlso Await DR.ReadAsync Then

                                                    StationName = TestNull(DR.GetValue(0), "")
                                                    RiverMile = TestNull(DR.GetValue(2), "")
                                                    OtherInfo = "DS_Branch_ID = " & TestNull(DR.GetValue(1), "")

                                                End If
                                            End Using
                                        End Using

                                    Case "Station_Type", "WaterBodyType", "Basin_Name", "EcoRegion", "PlanRegion"
                                        'Get validation item with description from Validation table...
                                        SQL = String.Format("SELECT Description FROM Validation WHERE {0}='{1}' AND {2}='{3}'", Project.DB.SQLUCase("Field_Name"), cboSummaryField.Text.ToUpper, Project.DB.SQLUCase("Valid_Value"), StationID.ToUpper.Replace("'", "''"))
                                        StationName = Project.DB.ExecuteScalar(SQL)

                                    Case "County_Name", "HUC", "Reach_ID", "Remarks", "Other"
                                        'No additional information for these fields

                                End Select

                                'Search the Stations table for the average latitude & longitude...
                                SQL = If(cboSummaryField.Text = "(Selected Station ID)",
                                                         String.Format("SELECT 
    SUM(Latitude) as Lat, 
    SUM(Longitude) as Lon, 
    COUNT(*) as Cnt 
FROM 
    {0} Stations 
WHERE 
    Station_ID IN (SELECT DISTINCT Dta.Station_ID FROM {1} Dta) 
    AND Latitude IS NOT NULL 
    AND Longitude IS NOT NULL", Project.FullTableName(clsProject.enumTableTypes.Stations), Project.FullTableName(clsProject.enumTableTypes.Selected)),
                                                         String.Format("SELECT 
    SUM(Latitude) as Lat, 
    SUM(Longitude) as Lon, 
    COUNT(*) as Cnt 
FROM 
    {0} Stations 
WHERE 
    {1}='{2}' 
    AND Latitude IS NOT NULL 
    AND Longitude IS NOT NULL 
GROUP BY 
    {3}", Project.FullTableName(clsProject.enumTableTypes.Stations), cboSummaryField.Text, StationID.Replace("'", "''"), cboSummaryField.Text))
                                Using DBase As DbConnection = Project.DB.CreateConnection()
                                    DBase.Open()
                                    Using DR As DbDataReader = Await Project.DB.ExecuteReaderAsync(SQL, DBase)
                                        ' The ungrouped query always returns one row, and a zero
                                        ' count writes blank coordinates. The grouped query
                                        ' returns no row when no station with coordinates matches,
                                        ' and then no line is written for that ID.
                                        Do While DR IsNot Nothing AndAlso DR.HasRows AndAlso Await DR.ReadAsync
                                            Latitude = TestNull(DR.GetValue(0), 0)
                                            Longitude = TestNull(DR.GetValue(1), 0)
                                            Cnt = DR.GetValue(2)
                                            ' The latitude and longitude are the means of the
                                            ' summed values, rounded to four decimals. The station
                                            ' ID is upper-cased in both the first and the last
                                            ' column.
                                            Writer.WriteLine("{0}\t{1}\t{2}\t{3}\t{4}\t{5}\t{6}\t{0}".Replace("\t", vbTab), StationID.ToUpper, StationName, StationType, IIf(Cnt = 0, "", Math.Round(Latitude / Cnt, 4)), IIf(Cnt = 0, "", Math.Round(Longitude / Cnt, 4)), RiverMile, OtherInfo)
                                        Loop
                                    End Using
                                End Using

                            Next

                        End Using

                        ' The import runs inside the temporary path's Using block, while the file
                        ' written above is still in place.
                        Await Project.ImportTableAsync("Stations", ImpFile, True, False, Prog, Cnx.Token)

                    End Using

                End If

            End Using

            'Close form...
            Close()

        Catch ex As Exception
            ' Errors from any step, including invalid dates and database failures, are reported
            ' here. The Finally block then re-enables the button and the form stays open.
            frmError.ErrorMsg("", ex, Nothing)
        Finally
            btnCalc.Enabled = True
        End Try


    End Sub

End Class
