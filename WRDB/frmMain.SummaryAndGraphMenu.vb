' Builds one summary row of statistics for a filtered slice of raw results, opens a saved SQL
' report from disk, and sends graph menu and toolbar clicks to a graph type. The summarizer
' selects rows with the filter and asks the criteria object about each row. It accumulates counts,
' sums and a sorted list of results, then copies the first selected row's shared columns into a
' new row. It then writes the derived statistics and the Pct5 to Pct95 percentiles, appends the
' row to the table it was given and returns that same table.
Imports System.IO
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download
Imports WRDB.Graph

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'summarize raw data
    Private Async Function ShowReportSummarizeAsync(
            dtSummary As DataTable,
            dtRaw As DataTable,
            Criteria As clsCriteria,
            FilterString As String
    ) As Task(Of DataTable)

        Dim drSelected() As DataRow

        Try
            ' An empty FilterString selects every row, which is what marks the overall summary row
            ' further down.
            drSelected = dtRaw.Select(FilterString)
        Catch ex As Exception
            frmError.ErrorMsg("Error occurred in DataTable Select statement; FilterString = " & FilterString & "; please report this message to developer.", ex, Project)
            ' A bad filter adds no row, so the caller gets its table back unchanged.
            Return dtSummary
        End Try

        ' Awaiting a trivial thread-pool task makes the method yield once to its caller before the
        ' row loop runs.
        Await Task.Run(Function() True)

        Dim NumSamples As Integer = 0
        Dim NumNonDetect As Integer = 0
        Dim NumNonCalc As Integer = 0
        Dim NumExceedances As Integer = 0
        Dim NumResults As Integer = 0


        ' The min and max start at opposite extremes, so the first calculated value replaces both.
        Dim MinResult As Double = Double.MaxValue
        Dim MaxResult As Double = Double.MinValue
        Dim MaxCriteria As Double = Double.MaxValue
        Dim MinCriteria As Double = Double.MinValue
        Dim IsNonDetect As Boolean = False
        Dim IsCalculated As Boolean = True
        Dim FirstDate As Date = Date.MaxValue
        Dim LastDate As Date = Date.MinValue
        Dim Sum As Double = 0
        Dim Sum2 As Double = 0
        Dim SumLog As Double = 0
        Dim AllResults As New List(Of Double)
        ' Low and High start reversed. If no row sets a bound, they never become equal, and that
        ' bound's column is blanked below.
        Dim LowMinCriteria As Double = Double.MaxValue
        Dim HighMinCriteria As Double = Double.MinValue
        Dim LowMaxCriteria As Double = Double.MaxValue
        Dim HighMaxCriteria As Double = Double.MinValue

        For Each dr As DataRow In drSelected
            Dim StationID As String = TestNull(dr.Item("Station_ID"), "")
            Dim PCode As String = TestNull(dr.Item("PCode"), "")
            Dim RCode As String = TestNull(dr.Item("RCode"), "")
            Dim SamDateTime As Date = TestNull(dr.Item("Date_Time"), Now)
            Dim Value As Double = TestNull(dr.Item("Result"), Double.MinValue)

            NumSamples += 1

            Dim CritGroup As String = ""
            Dim MinDetect As Double = Double.MinValue
            ' Everything below depends on the IsCalculated, IsNonDetect and bound values read
            ' after this call.
            Dim HasCriteria As Boolean = Criteria.TryGetCriteria(StationID, PCode, SamDateTime, RCode, Value, MinCriteria, MaxCriteria, CritGroup, IsNonDetect, IsCalculated, MinDetect)
            ' Rows that are not calculated are only counted in NumNonCalc and never reach the
            ' sums, the sorted list or the exceedance test.
            If IsCalculated Then
                'get sum of values in order to calculate Mean
                If IsNonDetect Then NumNonDetect += 1
                Sum += Value
                Sum2 += Value ^ 2
                ' Only positive values can enter the log sum, so GeoMean is averaged over
                ' NumResults rather than over all calculated rows.
                If Value > 0 Then
                    SumLog += Math.Log(Value)
                    NumResults += 1
                End If
                MinResult = Min(MinResult, Value)
                MaxResult = Max(MaxResult, Value)
                FirstDate = Min(FirstDate, CDate(TestNull(dr.Item("Date_Time"), Date.MinValue)))
                LastDate = Max(LastDate, CDate(TestNull(dr.Item("Date_Time"), Date.MaxValue)))
                AllResults.Add(Value)
                If HasCriteria Then
                    If MinCriteria <> Double.MinValue Then
                        LowMinCriteria = Min(LowMinCriteria, MinCriteria)
                        HighMinCriteria = Max(HighMinCriteria, MinCriteria)
                    End If
                    If MaxCriteria <> Double.MaxValue Then
                        LowMaxCriteria = Min(LowMaxCriteria, MaxCriteria)
                        HighMaxCriteria = Max(HighMaxCriteria, MaxCriteria)
                    End If
                    ' A bound still at its sentinel (Double.MinValue or Double.MaxValue) can never
                    ' be crossed, so a missing bound adds no exceedance.
                    If Value < MinCriteria Or Value > MaxCriteria Then
                        NumExceedances += 1
                    End If
                End If
            Else
                NumNonCalc += 1
            End If
        Next
        ' The median and percentile steps index into this list and rely on it being sorted in
        ' ascending order.
        AllResults.Sort()

        Dim drReport As DataRow = dtSummary.NewRow
        With drReport
            'copy the main columns
            For Each dc As DataColumn In dtRaw.Columns
                ' Only columns found in both tables are copied, and the values come from the first
                ' selected row; with no row selected the group's row keeps only its counts.
                If .Table.Columns.Contains(dc.ColumnName) AndAlso drSelected.Length > 0 Then
                    .Item(dc.ColumnName) = TestNull(drSelected(0).Item(dc.ColumnName), "")
                End If
            Next

            If (FilterString = "") Then
                'This is the general summary row
                .Item("Summary_ID") = "Overall Summary for " & .Item("PCode")
            End If

            .Item("Num") = NumSamples
            .Item("NumNonCalc") = NumNonCalc
            .Item("NumNonDetect") = NumNonDetect
            .Item("NumExceedances") = NumExceedances
            ' NumDetect counts calculated rows, including non-detects, so it equals the length of
            ' AllResults. For example, 3 exceedances among 8 such rows gives PercentExceedances
            ' 37.5.
            Dim NumDetect As Integer = NumSamples - NumNonCalc
            If NumDetect > 0 Then
                .Item("PercentExceedances") = (NumExceedances * 100 / NumDetect).ToString("N1")
                .Item("Mean") = (Sum / NumDetect).ToString("N3")
                Dim Median As Double = 0
                If NumDetect Mod 2 = 0 Then
                    'even - find the two numbers in the middle
                    Dim n1 As Double = (NumDetect / 2) - 1
                    Dim n2 As Double = n1 + 1
                    ' For example, with 4 values n1 is 1 and n2 is 2, so the median is the average
                    ' of the second and third sorted values. With 5 values the odd branch takes
                    ' index 2.
                    Median = (AllResults(n1) + AllResults(n2)) / 2
                Else
                    ' odd - find the number in the middle
                    Median = AllResults((NumDetect - 1) / 2)
                End If
                .Item("Median") = String.Format("{0:N3}", Median)
                If NumResults > 0 Then .Item("GeoMean") = String.Format("{0:N3}", Math.Exp(SumLog / NumResults))
                ' With a single calculated value the n-1 divisor would be zero, so StdDev is left
                ' unset.
                If NumDetect > 1 Then
                    'sample standard deviation: (n times sum of squares minus square of sum) over n times n-1
                    .Item("StdDev") = (Math.Sqrt(((NumDetect * Sum2) - Sum * Sum) / (NumDetect * (NumDetect - 1.0)))).ToString("N3")
                End If

                ' The bound copied from the first row is kept and formatted only when every row
                ' that had this bound shared one value. Mixed values, or no value at all, leave
                ' the column blank.
                If LowMinCriteria = HighMinCriteria Then
                    If .Item("Min_Criteria") <> "" Then
                        .Item("Min_Criteria") = Val(.Item("Min_Criteria")).ToString("N3")
                    End If
                Else
                    .Item("Min_Criteria") = ""
                End If
                If LowMaxCriteria = HighMaxCriteria Then
                    If .Item("Max_Criteria") <> "" Then
                        .Item("Max_Criteria") = Val(.Item("Max_Criteria")).ToString("N3")
                    End If
                Else
                    .Item("Max_Criteria") = ""
                End If
                .Item("MinResult") = MinResult.ToString("N3")
                .Item("MaxResult") = MaxResult.ToString("N3")
                .Item("FirstDate") = FirstDate.ToString(MyDateFormat)
                .Item("LastDate") = LastDate.ToString(MyDateFormat)
                ' The 19 slots map to Pct5 through Pct95: slot n-1 fills column Pct(n*5), so v(0)
                ' gives Pct5 and v(18) gives Pct95.
                Dim v(18) As Double
                CalcStats(AllResults.ToArray, v)
                For n = 1 To 19
                    Dim vColName As String = "Pct" & n * 5
                    ' A slot equal to -1 is shown as N/A rather than as a number.
                    If v(n - 1) = -1 Then
                        .Item(vColName) = "N/A"
                    Else
                        .Item(vColName) = v(n - 1).ToString("N3")
                    End If
                Next
            End If
        End With
        dtSummary.Rows.Add(drReport)

        Return dtSummary
    End Function

    Friend Async Function ShowSavedReport(ReportName As String) As Task(Of Boolean)
        For i = 1 To 2
            ' The first pass looks in the private report folder and the second in the shared one,
            ' so a private report of the same name takes priority. Any extension on ReportName is
            ' replaced with .rpt.
            Dim RptFile As String = Path.Combine(Choose(i, Project.PrivateDir(clsAIAssistant.enumAIType.SQLReport), Project.SharedDir(clsAIAssistant.enumAIType.SQLReport)), Path.ChangeExtension(ReportName, ".rpt"))
            If My.Computer.FileSystem.FileExists(RptFile) Then
                Dim rpt As String = My.Computer.FileSystem.ReadAllText(RptFile)
                ' The method returns False only when displaying a found report fails. If neither
                ' folder has the file, it still returns True.
                If Not Await ShowReportAsync(enumReportType.SavedReport, False, ReportName, rpt, prog) Then Return False
                Exit For
            End If
        Next
        Return True
    End Function

    Private Async Sub mnuGraph_Clicked(sender As Object, e As System.EventArgs) _
    Handles tbGraphTime.Click, tbGraphScatter.Click, tbGraphLong.Click, tbGraphDepth.Click,
    mnuGraphTime.Click, mnuGraphLong.Click, mnuGraphDepth.Click, mnuGraphWidth.Click, mnuGraphScatter.Click,
    mnuGraphFreq.Click, mnuGraphProb.Click, mnuGraphFlow.Click

        ' Toolbar buttons and menu items that show the same graph are matched by name in one case.
        ' Width, probability, flow and frequency graphs are reachable only from the menu.
        Select Case CType(sender, ToolStripItem).Name
            Case mnuGraphTime.Name, tbGraphTime.Name : Await ShowGraph(modGraph.enumGraphType.esTime, False)
            Case mnuGraphLong.Name, tbGraphLong.Name : Await ShowGraph(modGraph.enumGraphType.esLong, False)
            Case mnuGraphDepth.Name, tbGraphDepth.Name : Await ShowGraph(modGraph.enumGraphType.esDepth, False)
            Case mnuGraphScatter.Name, tbGraphScatter.Name : Await ShowGraph(modGraph.enumGraphType.esScatter, False)
            Case mnuGraphWidth.Name : Await ShowGraph(modGraph.enumGraphType.esWidthDepth, False)
            Case mnuGraphProb.Name : Await ShowGraph(modGraph.enumGraphType.esProb, False)
            Case mnuGraphFlow.Name : Await ShowGraph(modGraph.enumGraphType.esRating, False)
            Case mnuGraphFreq.Name : Await ShowGraph(modGraph.enumGraphType.esFreq, False)
        End Select
    End Sub

End Class
