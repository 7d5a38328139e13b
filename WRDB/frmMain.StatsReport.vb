' Builds a statistics report table for the selected data, with one block of rows per PCode. The
' options come from a modal dialog. The method then adds the report's string columns to dtRpt,
' loads the criteria once, and for each PCode queries its records, attaches minimum and maximum
' criteria to each record, and groups stations by the chosen summary field.
' ShowReportSummarizeAsync is called for each group, for each station when details are wanted, and
' once for all records. The last row of dtRpt is then labelled, pruned by observation count, or
' overwritten with averages and percentiles taken from the earlier rows for the same PCode. The
' chosen options are returned with the table.
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' The flags and SummaryField passed in are replaced by the dialog's values, and ShowDetails
    ''' may also be forced on. The method returns them with the table so the caller sees what was
    ''' actually used. Every early Return Nothing yields a default tuple whose dtRpt is Nothing, so
    ''' callers must check for that.
    ''' </summary>
    Private Async Function ShowReportStats(dtRpt As DataTable, TabularFormat As Boolean, ShowDetails As Boolean, SummaryField As String, _
                                     prog As IProgress(Of clsProgress), progAll As IProgress(Of clsProgress)) As Task(Of (dtRpt As DataTable, TabularFormat As Boolean, ShowDetails As Boolean, SummaryField As String))

        Using cts As New CancellationTokenSourceEx(Cancellation)

            prog.Report(Nothing)

            ' These defaults stay in force if the dialog code below raises an exception, because
            ' the Catch only reports the error and execution carries on.
            Dim ShowZeros As Boolean = False
            Dim SummaryType As enumAverages = enumAverages.None
            Dim Percentile As enumPercentiles = enumPercentiles.Raw
            Dim NumObs As Integer = 0
            Dim RegGroup As String = ""

            'create form with parameters, ask the user what to do
            Using f As New frmParamStats
                Try

                    With f.cboRegGroup
                        .Items.Clear()
                        ' The regulatory group list is read from the RegGroup field of the
                        ' Criteria table. The last value saved in the project settings is
                        ' preselected.
                        .Items.AddRange(Project.DB.GetRecordList("Criteria", "RegGroup", "").ToArray)
                        .Text = New clsProjectSettings(Project).GetKey(modSettings.enumKey.UseRegGroup, "")
                    End With

                    If f.ShowDialogEx(Me) = DialogResult.OK Then
                        RegGroup = f.cboRegGroup.Text
                        SummaryField = f.cboField.Text
                        TabularFormat = f.chkTabular.Checked
                        ShowDetails = f.chkShowDetails.Checked
                        ShowZeros = Not f.chkSuppressSummary.Checked
                        ' The combo index is cast straight to the enum, so the order of the combo
                        ' items must match the enum's values.
                        SummaryType = CType(f.cboAverages.SelectedIndex, enumAverages)
                        Percentile = CType(f.cboPercentiles.SelectedIndex, enumPercentiles)
                        ' Val reads the leading numeric part of the text, and a blank box gives 0.
                        ' NumObs is compared later with each row's count of calculable results, so
                        ' 0 keeps every row.
                        NumObs = CInt(Val(f.txtNumObs.Text))

                        'handle averages option when showzeros = false
                        If ShowDetails = False And SummaryType = enumAverages.Stations Then
                            ' Station averages are built from per-station rows, and those rows are
                            ' only written when details are shown.
                            WarningMsg("Because you indicated that averages are to be based on station statistics, the Detailed Information option was automatically enabled.")
                            ShowDetails = True
                        ElseIf Not ShowZeros And SummaryType = enumAverages.Summary Then
                            ' Summary averages are built from the group rows. With suppression on,
                            ' a group row for a single-station group would be removed when details
                            ' are shown, and it would then be missing from the average.
                            WarningMsg("Because you indicated that averages are to be based on summary statistics, the Suppress Display... option was automatically disabled.")
                            ShowZeros = True
                        End If
                    Else
                        ' Cancelling the dialog ends the method before any columns are added to
                        ' dtRpt.
                        Return Nothing
                    End If
                Catch ex As Exception
                    frmError.ErrorMsg("", ex, Project)
                End Try
            End Using

            prog.Report(New clsProgress("Preparing report", 0, True))

            ' dtRpt is expected not to hold these names yet, because adding a column whose name
            ' already exists raises an exception. Every column is a string, so the numbers below
            ' are stored as formatted text.
            dtRpt.Columns.Add(New DataColumn("Summary_ID", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Station_ID", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Station_Name", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("PCode", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Anal_Name", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Units", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Min_Criteria", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Max_Criteria", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("MinResult", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("MaxResult", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Num", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("NumNonCalc", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("NumNonDetect", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("NumExceedances", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("PercentExceedances", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Mean", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Median", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("StdDev", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("GeoMean", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct5", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct10", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct15", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct20", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct25", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct30", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct35", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct40", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct45", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct50", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct55", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct60", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct65", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct70", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct75", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct80", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct85", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct90", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Pct95", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("FirstDate", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("LastDate", GetType(String)))


            'load criteria and list of PCodes
            Dim criteria = Await clsCriteria.CreateAsync(Project, clsProject.SelectedData, RegGroup)
            ' Sorting the PCodes fixes the order of the report blocks.
            Dim PCodes = Project.DB.GetRecordList(clsProject.SelectedData, "PCode", "")
            PCodes.Sort()

            'create criteria for each PCode
            Dim Result As Double
            Dim MinCrit As Double
            Dim MaxCrit As Double

            For Each PCode In PCodes

                ' Overall progress runs from 1 up to the PCode count out of count plus one. For
                ' example, 3 PCodes report steps 1, 2 and 3 of 4.
                progAll.Report(New clsProgress(String.Format("Preparing report: PCode = {0};", PCode.Trim), PCodes.IndexOf(PCode) + 1, PCodes.Count + 1))

                'remove unwanted records 
                Dim dtPCode As New DataTable
                ' RecIdx starts as 0 and is filled in below. The summary field name is inserted as
                ' a column name. Only the PCode value is quoted, with its single quotes doubled.
                Dim SQL = String.Format(
                    "SELECT 
    0 AS RecIdx
    ,Stations.{0} AS Summary_ID
    ,Dta.Station_ID AS Station_ID
    ,Station_Name
    ,Dta.PCode AS PCode
    ,Anal_Name
    ,{1} as Units
    ,Det_Limit
    ,PCodes.Min_Criteria as Min_Criteria
    ,PCodes.Max_Criteria as Max_Criteria
    ,RCode
    ,Dta.Result AS Result
    ,Date_Time
FROM 
    {2} Dta, 
    {3} Stations, 
    {4} PCodes 
WHERE 
    Dta.Station_ID=Stations.Station_ID 
    AND Dta.PCode=PCodes.PCode 
    AND Dta.PCode = '{5}' 
ORDER BY 
    Stations.{6}, 
    Dta.Station_ID", SummaryField, Project.SQLResultUnits(), Project.FullTableName(clsProject.enumTableTypes.Selected), Project.FullTableName(clsProject.enumTableTypes.Stations), Project.FullTableName(clsProject.enumTableTypes.PCodes), PCode.Replace("'", "''"), SummaryField)

                ' A failed query abandons the whole report. A PCode with no records adds no rows.
                If Not Project.DB.CreateDataTable(dtPCode, SQL) Then Return Nothing
                If dtPCode.Rows.Count = 0 Then Continue For

                'add criteria to each record
                For i = 0 To dtPCode.Rows.Count - 1

                    With dtPCode.Rows(i)

                        ' When criteria apply to a record, they replace the Min_Criteria and
                        ' Max_Criteria taken from the PCodes table for that record.
                        If criteria.TryGetCriteria(
                            CStr(.Item("Station_ID")),
                            CStr(.Item("PCode")),
                            CDate(.Item("Date_Time")),
                            TestNull(.Item("RCode"), ""),
                            Result,
                            MinCrit,
                            MaxCrit,
                            "",
                            False,
                            True,
                            Double.MinValue) Then

                            ' Double.MinValue is the value passed in for "no limit", so a bound
                            ' left at it is stored as DBNull instead of a number.
                            dtPCode.Rows(i).SetField("Min_Criteria", IIf(MinCrit = Double.MinValue, DBNull.Value, MinCrit))
                            dtPCode.Rows(i).SetField("Max_Criteria", IIf(MaxCrit = Double.MinValue, DBNull.Value, MaxCrit))
                        End If
                    End With
                Next

                'convert null summary id values to empty string
                For i = 0 To dtPCode.Rows.Count - 1
                    ' Numbering the rows makes RecIdx unique, so the two-column primary key below
                    ' cannot collide even though many rows share a Summary_ID.
                    dtPCode.Rows(i)(0) = i
                    ' Null summary values become an empty string. This matches the empty-string
                    ' key used in the dictionary below and the IsNull(Summary_ID,'') filter.
                    If IsDBNull(dtPCode.Rows(i)(1)) Then dtPCode.Rows(i)(1) = ""
                Next
                dtPCode.PrimaryKey = New DataColumn() {dtPCode.Columns(0), dtPCode.Columns(1)}

                'create dictionary of all station/summary values for this summary field
                Dim dicSummaryStations As New SortedDictionary(Of String, List(Of String))
                Dim dtStation As List(Of Object())

                ' Each distinct pair of summary value and station for this PCode is read. The
                ' SortedDictionary puts the groups in ordinal-sorted order, and each group lists
                ' its stations.
                dtStation = Await Project.DB.GetRecordListAsync(String.Format(
                                "SELECT DISTINCT 
    Stations.{0}, 
    Dta.Station_ID 
FROM 
    {1} Dta, 
    {2} Stations 
WHERE 
    Dta.Station_ID=Stations.Station_ID 
    AND Dta.PCode='{3}'",
                                SummaryField, Project.FullTableName(clsProject.enumTableTypes.Selected), Project.FullTableName(clsProject.enumTableTypes.Stations), PCode.Replace("'", "''")))

                For Each Row In dtStation
                    cts.Token.ThrowIfCancellationRequested()

                    Dim Summary As String = TestNull(Row(0), "")
                    Dim StationID As String = TestNull(Row(1), "")

                    If Not dicSummaryStations.ContainsKey(Summary) Then dicSummaryStations.Add(Summary, New List(Of String))
                    dicSummaryStations(Summary).Add(StationID)
                Next

                'reset progress
                prog.Report(Nothing)

                Dim ProgressCount As Integer = 0

                For Each Summary In dicSummaryStations.Keys

                    ' The summary value is placed inside a quoted filter expression without
                    ' escaping, so a quote in it stops the whole report.
                    If Summary.Contains("'") Then
                        WarningMsg($"The summary field value must not contain the single quote character: {Summary}")
                        Return Nothing
                    End If

                    ' From here on, the last row of dtRpt is treated as the row for this group.
                    dtRpt = Await ShowReportSummarizeAsync(dtRpt, dtPCode, criteria, String.Format("IsNull(Summary_ID,'') = '{0}'", Summary))
                    Dim RecCount As Integer
                    With dtRpt.Rows(dtRpt.Rows.Count - 1)
                        ' With details shown, the prefix marks the row as a group row. The
                        ' averaging code later relies on that prefix to tell group rows from
                        ' station rows.
                        .Item("Summary_ID") = $"{IIf(ShowDetails, "SUMMARY FOR ", "")}{TestNull(Summary, "(Not Specified)")}"
                        .Item("Station_ID") = $"({dicSummaryStations(Summary).Count} stations)"
                        .Item("Station_Name") = ""

                        'suppress summary info if there are insufficient criteria records - e.g. when suppressing results for only 1 station
                        RecCount = CInt(.Item("Num") - .Item("NumNonCalc"))

                        If RecCount < NumObs Then
                            dtRpt.Rows.RemoveAt(dtRpt.Rows.Count - 1)
                        End If
                    End With

                    'display statistics for each station if requested
                    If ShowDetails And RecCount >= NumObs Then

                        'suppress summary info for summaries with only single data records when show details is true
                        If ShowZeros = False AndAlso dicSummaryStations(Summary).Count = 1 Then dtRpt.Rows.RemoveAt(dtRpt.Rows.Count - 1)

                        For Each StationID In dicSummaryStations(Summary)
                            ' Station IDs, unlike summary values, have their quotes doubled for
                            ' the filter.
                            dtRpt = Await ShowReportSummarizeAsync(dtRpt, dtPCode, criteria, String.Format("IsNull(Station_ID,'') = '{0}'", StationID.Replace("'", "''")))
                        Next
                    End If

                    'quit if cancellation requested
                    If cts.IsCancellationRequested Then Return Nothing

                    'update progress
                    prog.Report(New clsProgress($"{SummaryField} = {Summary}", ProgressCount, dicSummaryStations.Count - 1, True))

                    ProgressCount += 1
                Next


                'all values section
                If Not SummaryType = enumAverages.None Then
                    ' An empty filter summarizes every record for this PCode into one more row at
                    ' the end of dtRpt.
                    dtRpt = Await ShowReportSummarizeAsync(dtRpt, dtPCode, criteria, "")

                With dtRpt.Rows(dtRpt.Rows.Count - 1)

                    .Item("Summary_ID") = $"SUMMARY FOR ALL {SummaryField}"
                    .Item("Station_ID") = ""
                    .Item("Station_Name") = ""

                    'summaries of the average parameter
                    If SummaryType <> enumAverages.Raw Then
                        ' The Mean, Median and GeoMean of the all-records row are overwritten in
                        ' turn with the mean, median or geometric mean of that same column over
                        ' the earlier rows for this PCode.
                        For i = 1 To 3

                            Dim MeanFieldName = CStr(Choose(i, "Mean", "Median", "GeoMean"))
                            Dim Numbers As New List(Of Double)

                            ' Stopping at Count - 2 leaves out the all-records row itself. Rows
                            ' from other PCodes are skipped by the PCode test.
                            For r = 0 To dtRpt.Rows.Count - 2

                                ' Group rows carry the "SUMMARY FOR" prefix only when ShowDetails
                                ' is True; without details every row is a group row.
                                Dim IsSummaryRow = dtRpt.Rows(r).Item("Summary_ID").ToString.StartsWith("SUMMARY FOR")

                                If dtRpt.Rows(r).Item("PCode") = PCode Then
                                    ' Stations averages use station rows; Summary averages use
                                    ' the group rows.
                                    If SummaryType = enumAverages.Stations AndAlso IsSummaryRow = False OrElse
                                    SummaryType = enumAverages.Summary AndAlso (IsSummaryRow OrElse ShowDetails = False) Then
                                        ' A null statistic enters the list as -1.
                                        Numbers.Add(CDbl(TestNull(dtRpt.Rows(r).Item(MeanFieldName), -1)))
                                    End If
                                End If
                            Next


                            Dim Summation As Double = 0
                            Dim Mean As Double = 0
                            ' With no matching rows, the value stays 0 and is written as 0.000
                            ' after the warning.
                            If Numbers.Count = 0 Then
                                WarningMsg($"Unexpected instance of zero rows matching criteria: PCode={PCode}; FldName={MeanFieldName}")
                            Else
                                Select Case i
                                    Case 1  'Arithmetic Mean
                                        For Each Num In Numbers
                                            Summation += Num
                                        Next
                                        Mean = Summation / Numbers.Count
                                    Case 2  'median
                                        Numbers.Sort()
                                        ' For an even count such as [2, 4, 6, 8], half is 2, so
                                        ' the median is (4 + 6) / 2 = 5. For an odd count such as
                                        ' [1, 3, 5], index 1 gives 3.
                                        If Numbers.Count Mod 2 = 0 Then
                                            Dim half = Numbers.Count / 2
                                            Mean = (Numbers(CInt(half - 1)) + Numbers(CInt(half))) / 2
                                        Else
                                            Mean = Numbers(CInt((Numbers.Count - 1) / 2))
                                        End If
                                    Case 3  'geometric mean
                                        For Each Num In Numbers
                                            Summation += Math.Log(Num)
                                        Next
                                        ' The geometric mean is the exponential of the average
                                        ' natural log. For example, the values 2 and 8 give
                                        ' exp((ln 2 + ln 8) / 2) = 4.
                                        Mean = Math.Exp(Summation / Numbers.Count)
                                End Select

                            End If
                            ' The result is written with three decimals, like the other
                            ' statistics.
                            .Item(MeanFieldName) = $"{Mean:N3}"
                        Next
                    End If

                    'percentiles section
                    If Not Percentile = enumPercentiles.Raw Then

                        Dim Numbers As New List(Of Single)
                        For r = 0 To dtRpt.Rows.Count - 2
                            ' Choose picks the column from the enum's numeric value, so 1, 2 and 3
                            ' select Mean, Median and GeoMean.
                            Dim MeanFieldName = CStr(Choose(CInt(Percentile), "Mean", "Median", "GeoMean"))
                            Dim IsSummaryRow = dtRpt.Rows(r).Item("Summary_ID").ToString.StartsWith("SUMMARY FOR")

                            If dtRpt.Rows(r).Item("PCode") = PCode Then

                                ' Only group rows feed the percentiles. Without details every row
                                ' is a group row, so every earlier row for this PCode is used.
                                If ShowDetails = False OrElse
                                IsSummaryRow Then

                                    Numbers.Add(CSng(TestNull(dtRpt.Rows(r).Item(MeanFieldName), -1)))
                                End If
                            End If
                        Next
                        ' The interpolation below needs the values in ascending order.
                        Numbers.Sort()

                        'populate percentile values
                        For i = 1 To 19
                            ' The fields are Pct5 to Pct95 in steps of 5. For example, with three
                            ' values and p = 50, the position is 2.0, which gives exactly
                            ' Numbers(1), the middle value.
                            Dim PctField = "Pct" & (i * 5)
                            ' Position is the rank p*(n+1)/100, counted from 1. Example: n = 20 and p = 25
                            ' give 5.25, so Numbers(4) plus 0.25 of the gap to Numbers(5).
                            Dim ElemPos = i * 5 * (Numbers.Count + 1) / 100
                            Dim Element = CInt(Int(ElemPos))

                            ' Only ranks 1 to n-1 are used, so Element stays in range. An
                            ' empty list gives position 0 and "N/A" for every field.
                            If Element < 1 Or Element >= Numbers.Count Then
                                'do not interpolate the 100% ile value (Element must be < .Count)
                                .Item(PctField) = "N/A"
                            Else
                                ' BasePct is the value at the whole-number rank. AddPct adds the
                                ' fractional part of the rank times the gap to the next value.
                                Dim BasePct As Double = Numbers(Element - 1)
                                Dim AddPct As Double = (ElemPos - Element) * (Numbers(Element) - BasePct)
                                .Item(PctField) = $"{BasePct + AddPct:N3}"
                            End If
                        Next
                    End If
                End With
                End If
            Next

            ' Both progress reporters are cleared once every PCode has been processed.
            prog.Report(Nothing)
            progAll.Report(Nothing)
        End Using

        Return (dtRpt,
                TabularFormat,
                ShowDetails,
                SummaryField)

    End Function

End Class
