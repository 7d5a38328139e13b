' Builds a comparative statistics report for two sets of water-quality results read from the
' project database. PerformAnalysis calls AcquireData once per dataset. AcquireData picks the
' stations, reads the results into 1-based DataType arrays, replaces non-detects with regression
' estimates, and sorts them with RippleSort. It then alternates CalcStats and NewOutlierFound in
' log space until no new outlier appears, and writes per-dataset tables to a second HTML builder.
' PerformAnalysis then writes the log-space summary, a two-group ANOVA on the non-outlier log
' values, and lognormal mean estimates with Modified Cox limits, and appends the per-dataset
' detail. FindOutliers runs the same outlier loop on a plain list, and index 0 of every DataType
' array is left unused.
Imports System.Data.Common
Imports MathNet.Numerics.ExcelFunctions
Imports WRDB.Controls
Imports WRDB.Data

Module modCompareStats
  Private Const Debugging As Boolean = True

  ''' <summary>
  ''' One result record. Arrays of it start at index 1. SampleNum is the record's index in
  ''' AcquireData's Data array, so a sorted copy can be written back to the right slot.
  ''' </summary>
  Private Structure DataType
    Dim SampleNum As Integer
    Dim DateTime As Date
    ''' <summary>
    ''' DBValue keeps the stored result. Value starts equal to it, is scaled for flagged
    ''' non-detects, and may later be replaced by a robust estimate.
    ''' </summary>
    Dim DBValue As Double
    Dim DL As Double
    Dim Value As Double
    Dim IsNonDetect As Boolean
    Dim Outlier As Boolean
    ''' <summary>
    ''' PlottingProb is rank/(N+1) within the sorted array and NormalProb is its standard normal
    ''' quantile. Both are recomputed whenever the array is re-sorted.
    ''' </summary>
    Dim PlottingProb As Double
    Dim NormalProb As Double
  End Structure

  ''' <summary>
  ''' Statistics for one series, filled by CalcStats on either the values or their natural logs. In
  ''' log mode Mean, Min, Max, quantiles, fences, limits and Cox limits stay in log units, and only
  ''' the ArithEst fields are back-transformed.
  ''' </summary>
  Private Structure StatType
    Dim Mean As Double
    Dim StDev As Double
    Dim CV As Double
    Dim t95 As Double
    Dim StdError As Double
    Dim CI As Double
    Dim LCL As Double
    Dim UCL As Double
    Dim Min As Double
    Dim Max As Double
    Dim Q10 As Double
    Dim Q25 As Double
    Dim Q75 As Double
    Dim Q90 As Double
    Dim LFence As Double
    Dim UFence As Double
    Dim IQR As Double
    Dim NumBDL As Integer
    Dim Num As Integer
    Dim NumOutliers As Integer
    Dim Median As Double
    Dim CoxLCL As Double
    Dim CoxUCL As Double
    Dim ArithEstMean As Double
    Dim ArithEstMedian As Double
    Dim ArithEstCV As Double
    Dim ArithEstStDev As Double
  End Structure

  ''' <summary>
  ''' Returns False after showing a message when no records match, or after reporting an exception.
  ''' Otherwise Data (in date order, with final outlier flags and robust values), Stats (original
  ''' units) and LogStats (log units) are filled, and tables are appended to html.
  ''' </summary>
  Private Function AcquireData(ByRef html As Controls.clsHTMLBuilder, TableName As String, Consolidate As enumConsolidate, Station_ID As String, PCode As String, CCode As String,
                               MinDate As DateTime, MaxDate As DateTime, IncludeBDLs As Boolean, SheetName As String, ByRef Data() As DataType, ByRef Stats As StatType,
                               ByRef LogStats As StatType, Optional ByRef BMPID As String = "") As Boolean
    'Acquires raw data and writes it to the passed html builder.
    'Requires a database table (eg Baseflow), Station_ID and PCode combination.
    'Also writes stats computations to the html builder.  Returns array of data and stats on that data.
    Try
      modWRDB.MainForm.WriteProgress($"Please wait; acquiring data for Table={TableName}, Location ID= {Station_ID}, PCode={PCode}, CCode={CCode}, Min Date={MinDate}, Max Date={MaxDate}...")

      AcquireData = True
      ' Moves the end to one minute before the next midnight, so an end date given at midnight
      ' covers that whole day in the BETWEEN filters below.
      MaxDate = MaxDate.AddDays(1).AddMinutes(-1)
      Dim NBDL As Integer = 0   'Number of BDL values
      Dim Cases As Integer = 0

      'Find stations in the set.
      Using con As DbConnection = modWRDB.Project.DB.CreateConnection
        con.Open()

        Dim sStations As String = ""
        ' Builds the quoted, comma-separated station list for the IN clauses. StationID uses the
        ' given ID itself. BranchID takes every station with that Branch_ID. HUC8 and HUC12 keep
        ' stations whose HUC starts with the given ID over its first 8 or 12 characters.
        Select Case Consolidate
          ' Doubling single quotes keeps an ID containing an apostrophe inside the SQL string
          ' literal.
          Case enumConsolidate.StationID : sStations = $"'{Replace(Station_ID, "'", "''")}'"
          Case enumConsolidate.BranchID
            Dim rds As DbDataReader = modWRDB.Project.DB.ExecuteReader($"SELECT DISTINCT Station_ID FROM {modWRDB.Project.FullTableName(clsProject.enumTableTypes.Stations)} Stations WHERE Branch_ID='{Replace(Station_ID, "'", "''")}'", con)
            While rds IsNot Nothing AndAlso rds.Read
              sStations &= IIf(sStations = "", "", ",") & $"'{modCommon.TestNull(rds.GetValue(0), "")}'"
            End While
            rds?.Close()
          Case Else
            Dim rds As DbDataReader = modWRDB.Project.DB.ExecuteReader($"SELECT DISTINCT Station_ID,HUC FROM {modWRDB.Project.FullTableName(clsProject.enumTableTypes.Stations)} Stations", con)
            While rds IsNot Nothing AndAlso rds.Read
              Dim HUC As String = modCommon.TestNull(rds.GetValue(1), "")
              ' A HUC shorter than the required length never matches, because the length test runs
              ' before Substring under AndAlso.
              If (Consolidate = enumConsolidate.HUC8 AndAlso HUC.Length >= 8 AndAlso Station_ID = HUC.Substring(0, 8)) OrElse (Consolidate = enumConsolidate.HUC12 AndAlso HUC.Length >= 12 AndAlso Station_ID = HUC.Substring(0, 12)) Then
                sStations &= IIf(sStations = "", "", ",") & $"'{modCommon.TestNull(rds.GetValue(0), "")}'"
              End If
            End While
            rds?.Close()
        End Select

        'BMP Data Table
        Dim Row As Integer = modWRDB.Project.DB.ExecuteScalar($"SELECT COUNT(*) FROM {modWRDB.Project.FullTableName(TableName)} Dta, {modWRDB.Project.FullTableName(clsProject.enumTableTypes.PCodes)} PCodes WHERE (Dta.PCode=PCodes.PCode OR Dta.PCode IS NULL) AND Station_ID IN ({sStations}) AND Dta.PCode='{Replace(PCode, "'", "''")}' {IIf(CCode = "(All)", "", $"AND CCode='{Replace(CCode, "'", "''")}'")} AND Date_Time BETWEEN {modWRDB.Project.DB.SQLDateTime(MinDate)} AND {modWRDB.Project.DB.SQLDateTime(MaxDate)}")
        If Row <= 0 Then
          MessageBox.Show($"No records were found in {TableName} for Station ID IN {Station_ID}, PCode={PCode}, CCode={CCode}, Min Date={MinDate}, Max Date={MaxDate}\n\nNote: PCodes in the data table *MUST* have matching records in the PCode Support table.",
                          "Comparative Statistics", MessageBoxButtons.OK, MessageBoxIcon.Error)
          modWRDB.MainForm.WriteProgress()
          AcquireData = False
          Exit Function
        Else
          ' Row+1 elements, with index 0 unused. The array is sized for every counted record
          ' before non-detect and null filtering trims it.
          ReDim Data(Row)
        End If

        ' Ordering by Date_Time makes SampleNum follow date order, which the write-back at the end
        ' of this function relies on.
        Dim dr As DbDataReader = modWRDB.Project.DB.ExecuteReader($"SELECT Date_Time,Result,Min_Limit,Dta.RCode,NonDetect_PCode,NonDetect_Result,Detect_Mult,Det_Limit from ({modWRDB.Project.FullTableName(TableName)} Dta LEFT JOIN {modWRDB.Project.FullTableName(clsProject.enumTableTypes.RCodes)} RCodes ON Dta.RCode=RCodes.RCode) INNER JOIN {modWRDB.Project.FullTableName(clsProject.enumTableTypes.PCodes)} PCodes ON Dta.PCode=PCodes.PCode WHERE Station_ID IN ({sStations}) AND Dta.PCode='{Replace(PCode, "'", "''")}' {IIf(CCode = "(All)", "", $"AND CCode='{Replace(CCode, "'", "''")}'")} AND Date_Time BETWEEN {modWRDB.Project.DB.SQLDateTime(MinDate)} AND {modWRDB.Project.DB.SQLDateTime(MaxDate)} ORDER BY Date_Time", con)
        Dim Value As New DataType
        Dim Sample As Integer = 1
        ' Reads exactly Row rows. A read past the end of the reader raises an exception, which the
        ' Catch turns into a False result.
        For i As Integer = 1 To Row
          dr.Read()
          Value.DateTime = dr.GetDateTime(0)
          Value.DBValue = CDbl(modCommon.TestNull(dr.GetValue(1), 0))
          Value.Value = Value.DBValue
          Value.DL = CDbl(modCommon.TestNull(dr.GetValue(2), 0))
          Dim RCode As String = CStr(modCommon.TestNull(dr.GetValue(3), ""))
          Dim NDPC As Boolean = CBool(modCommon.TestNull(dr.GetValue(4), "False"))
          Dim NDR As Boolean = CBool(modCommon.TestNull(dr.GetValue(5), "False"))
          ' A null Detect_Mult defaults to 0.5, so a non-detect reported as 0.2 gets a working
          ' Value of 0.1.
          Dim NDMult As Double = CDbl(modCommon.TestNull(dr.GetValue(6), 0.5))
          Dim NDDL As Double = CDbl(modCommon.TestNull(dr.GetValue(7), 0))

          ' A record counts as a non-detect only when it has an RCode and either the PCode-level
          ' or the RCode-level non-detect flag is set.
          Value.IsNonDetect = (RCode <> "") AndAlso (NDPC Or NDR)
          If Value.IsNonDetect Then
            Value.Value = Value.DBValue * NDMult
          End If
          'Evaluate AutoBDL condition
          If modWRDB.Project.AutoBDL AndAlso RCode = "" AndAlso Not IsDBNull(Value.DBValue) AndAlso NDDL <> 0 AndAlso Value.DBValue < NDDL Then
            Value.IsNonDetect = True
          End If
          ' Sample only advances for kept records, so sample numbers stay contiguous 1..kept
          ' count.
          Value.SampleNum = Sample

          ' A record without a result has no value for the statistics and is passed over.
          If (IncludeBDLs OrElse Not Value.IsNonDetect) AndAlso Not IsDBNull(dr.GetValue(1)) Then
            Data(Sample) = Value
            Sample += 1
          End If
        Next
        dr.Close()

        'Count just the data not outliers
        Row = Sample - 1
        ' Trims Data to the kept records. Index 0 stays unused, and UBound(Data) is now the kept
        ' count.
        ReDim Preserve Data(Row)
        Dim Data1(Row) As DataType
        Dim DataCount As Integer = 0
        For i As Integer = 1 To Row
          ' No Outlier flag has been set yet, so every kept record is copied into Data1.
          If Not Data(i).Outlier Then
            DataCount += 1
            Data1(DataCount) = Data(i)
          End If
        Next
        ReDim Preserve Data1(DataCount)
        RippleSort(Data1)
        For i As Integer = 1 To DataCount
          With Data1(i)
            ' Ranks 1..N map to probabilities strictly between 0 and 1. For N = 4, rank 1 gives
            ' 0.2, whose normal deviate is about −0.84.
            .PlottingProb = i / (DataCount + 1)
            .NormalProb = NormSInv(.PlottingProb)
            .Outlier = False
            If .IsNonDetect Then NBDL += 1
          End With
        Next

        'Perform robust calculations.
        If DataCount - NBDL >= 2 And NBDL > 0 Then
          Dim Flag As Boolean = False   'True if sorted
          ' Stops when a pass leaves Data1 sorted by Value, or after five passes, whichever comes
          ' first.
          While Not Flag And Cases < 5
            ' Sized from the counts of the current ranking. The fill loop below uses indices
            ' 1..count, leaving index 0 empty as elsewhere.
            Dim Data_X(DataCount - NBDL) As Double
            Dim Data_Y(DataCount - NBDL) As Double
            Dim BDL_X(NBDL) As Double
            Dim BDL_Y(NBDL) As Double
            Dim BDLCount As Integer = 0
            Dim GoodCount As Integer = 0
            For i As Integer = 1 To DataCount
              With Data1(i)
                If .IsNonDetect Then 'BDL value
                  BDLCount += 1
                  BDL_X(BDLCount) = .NormalProb
                Else 'Not BDL
                  GoodCount += 1
                  Data_X(GoodCount) = .NormalProb
                  Data_Y(GoodCount) = .Value
                End If
              End With
            Next

            'Compute least-square fit for non-BDL values
            Dim SqFitStats As modProbability.structFitStats
            Dim DataXY As New List(Of Tuple(Of Double, Double))
            For i As Integer = 1 To GoodCount
              DataXY.Add(New Tuple(Of Double, Double)(Data_X(i), Data_Y(i)))
            Next
            ' Linear fit of detected Value against its normal score. Each non-detect then gets the
            ' fitted line's value at its own normal score.
            If modProbability.ComputeLeastSquares(DataXY, modProbability.enumCurveFit.Linear, SqFitStats) Then
              For i As Integer = 1 To NBDL
                BDL_Y(i) = SqFitStats.Slope * BDL_X(i) + SqFitStats.Intercept
              Next
            Else
              ' When the fit fails, Nothing makes the replacement step below skip, so non-detects
              ' keep their current values.
              BDL_Y = Nothing
            End If

            BDLCount = 0
            'Replace BDL values with robust values
            If BDL_Y IsNot Nothing Then
              ' Non-detects are visited in the same order used to fill BDL_X, so BDL_Y(k) lands on
              ' the k-th non-detect.
              For i As Integer = 1 To DataCount
                With Data1(i)
                  If .IsNonDetect Then 'BDL value
                    BDLCount += 1
                    .Value = BDL_Y(BDLCount)
                  End If
                End With
              Next
            End If

            'Test to see if sorted by robust value.
            Flag = True
            ' A single descending pair means the replacements changed the order, so the data are
            ' re-sorted, re-ranked and fitted again on the next pass.
            For i As Integer = 2 To DataCount
              If Data1(i).Value < Data1(i - 1).Value Then
                Flag = False
                Exit For
              End If
            Next
            If Not Flag Then 'Re-rank based on robust values.
              RippleSort(Data1)
              For i As Integer = 1 To DataCount
                With Data1(i)
                  .PlottingProb = i / (DataCount + 1)
                  .NormalProb = NormSInv(.PlottingProb)
                End With
              Next
            End If
            Cases += 1
          End While
        End If

        Dim RecompFlags As Boolean
        ' Each CalcStats pass excludes values already flagged, so the log-space fences are
        ' recomputed on the remaining data. The loop ends on the first pass that flags nothing
        ' new, and it can run at most once per value plus one.
        Do
          RecompFlags = True
          CalcStats(Data1, LogStats, RecompFlags)
        Loop While NewOutlierFound(Data1, LogStats)

        ' Untransformed statistics are computed once, after the outlier flags are final, so they
        ' exclude the same records as LogStats.
        CalcStats(Data1, Stats, False)
        'Calc median - mean value for an odd number of values, average of two values for an even number
        If DataCount > 0 Then
          If DataCount Mod 2 = 0 Then
            Stats.Median = (Data1(DataCount / 2).Value + Data1(DataCount / 2 + 1).Value) / 2
            ' Values are floored at 0.00001 before taking logs, so zero or negative robust
            ' estimates give a large negative log instead of an error.
            LogStats.Median = (Math.Log(modCommon.Max(Data1(DataCount / 2).Value, 0.00001)) + Math.Log(modCommon.Max(Data1(DataCount / 2 + 1).Value, 0.00001))) / 2
          Else
            Stats.Median = Data1(Int(DataCount / 2) + 1).Value
            LogStats.Median = Math.Log(modCommon.Max(Data1(Int(DataCount / 2) + 1).Value, 0.00001))
          End If
        End If

        'Write table to HTML
        html.AppendHorizLine()
        html.AppendPara()
        html.AppendHeading(Controls.clsHTMLBuilder.enumHeading.h3, Controls.clsHTMLBuilder.enumAlign.Center, $"Raw Data from {SheetName}")
        html.AppendPara()
        html.AppendTable()
        html.AppendTableRow.AppendTableColumnHeading(SheetName, 2).AppendTableRowEnd()
        html.AppendTableColumn("", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Center).AppendTableColumn("", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Left)
        html.AppendTableRow(New String() {"Location ID:", Station_ID})
        html.AppendTableRow(New String() {"Parameter:", PCode})
        html.AppendTableRow(New String() {"CCode:", CCode})
        html.AppendTableEnd()
        html.AppendPara()
        html.AppendTable()
        html.AppendTableRow().AppendTableColumnHeading("Summary Statistics", 4).AppendTableRowEnd()
        html.AppendTableColumns(New String() {" ", "Value", "LN(Value)", "Arith. Est."})
        ' Total Count is the number of kept records; Data Count is the size of the sorted copy.
        html.AppendTableRow(0, "Total Count:", "", CDbl(UBound(Data)))
        html.AppendTableRow(0, "Data Count:", "", CDbl(UBound(Data1)))
        html.AppendTableRow(0, "BDL Count:", "", CDbl(Stats.NumBDL))
        html.AppendTableRow(0, "# Outliers:", "", CDbl(LogStats.NumOutliers))
        html.AppendTableRow(3, "Average:", "", Stats.Mean, LogStats.Mean, LogStats.ArithEstMean)
        html.AppendTableRow(3, "Median", "", Stats.Median, LogStats.Median, LogStats.ArithEstMedian)
        html.AppendTableRow(3, "Std. Dev.", "", Stats.StDev, LogStats.StDev, LogStats.ArithEstStDev)
        html.AppendTableRow(3, "CV", "", Stats.CV, LogStats.CV, LogStats.ArithEstCV)
        html.AppendTableEnd()

        html.AppendPara()
        html.AppendTable()
        html.AppendTableRow().AppendTableColumnHeading("Distribution Estimates", 4).AppendTableRowEnd()
        html.AppendTableColumns(New String() {"P Value", "N Dist", "LN Dist", "Trans"})
        ' The middle row of the five uses the mean as its 50% value. The log-space figures appear
        ' both back-transformed with Exp and raw.
        For i As Integer = 1 To 5
          Dim PValue As Double = CDbl(Choose(i, 0.1, 0.25, 0.5, 0.75, 0.9))
          html.AppendTableRow(3, CStr(PValue * 100) & "%", "", New Double() {CDbl(Choose(i, Stats.Q10, Stats.Q25, Stats.Mean, Stats.Q75, Stats.Q90)),
                              Math.Exp(CDbl(Choose(i, LogStats.Q10, LogStats.Q25, LogStats.Mean, LogStats.Q75, LogStats.Q90))),
                              CDbl(Choose(i, LogStats.Q10, LogStats.Q25, LogStats.Mean, LogStats.Q75, LogStats.Q90))})
        Next i

        ' The back-transformed IQR is exp(Q75) − exp(Q25), not exp of the log IQR.
        html.AppendTableRow(3, "IQR", "", New Double() {Stats.IQR, Math.Exp(LogStats.Q75) - Math.Exp(LogStats.Q25), LogStats.IQR})
        html.AppendTableEnd()

        html.AppendPara()
        html.AppendTable()
        html.AppendTableRow().AppendTableColumnHeading("Confidence Limits", 3).AppendTableRowEnd()
        html.AppendTableColumns(New String() {" ", "LN", "EXP"})
        html.AppendTableRow(3, "95% t", " ", LogStats.t95)
        html.AppendTableRow(3, "CI", "", LogStats.CI)
        html.AppendTableRow(3, "Std Error", " ", LogStats.StdError)
        html.AppendTableRow(3, "Cox LCL", " ", LogStats.CoxLCL, Math.Exp(LogStats.CoxLCL))
        html.AppendTableRow(3, "Cox UCL", " ", LogStats.CoxUCL, Math.Exp(LogStats.CoxUCL))
        html.AppendTableEnd()

        'Tabulate data
        html.AppendPara()
        html.AppendTable()
        html.AppendTableRow().AppendTableColumnHeading("Sorted Data", 13).AppendTableRowEnd()

        html.AppendTableColumn("Sample", "Sample Number", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Date-time", "Date-time of observation", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Center)
        html.AppendTableColumn("Database\nValue", "Original value stored in database", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Detection\nLimit", "Specified detection limit for observation", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Is BDL?", "Is BDL if QCODE value is T or U", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Robust\nValue", "Database value or estimate of BDL value using robust BDL analysis (least-squares fit to non-BDL values)", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("LN(Robust\nValue)", "Natural logarithm of robust value", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Plotting\nProbability", "Plotting probability = 1/(N+1)", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Std. Normal\nDeviate", "Standard Normal Deviate of plotting probability", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("LN*LN", "Square of logarithm of robust value", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Flow\nType", "R = Runoff~B = Baseflow~<blank> = No flow data", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Sample\nMedia", "0=Groundwater~1=Surface Runoff/Flow~2=Soil~3=Dry Atmospheric Fallout~4=Wet Atmospheric Fallout~5=Pond/Lake Water~6=Accumulated Bottom Sediment~7=Biological~8=Other", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Sample\nType", "1=Flow wtd composite EMC~2=Time wtd composite EMC~3=Unwtd composite EMC~4=Grab Sample~5=Sediment Sample~6=Biological Sample~7=Continuous meter~8=Manual meter", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)

        ' Only non-outliers go into the sorted-data table; the outliers get their own table below.
        For i As Integer = 1 To UBound(Data1)
          With Data1(i)
            If Not .Outlier Then
              html.AppendTableRow(New String() {.SampleNum.ToString("N0"), .DateTime.ToString("MM/dd/yyyy HH:mm"), .DBValue.ToString("N3"), .DL.ToString("N3"),
                CStr(IIf(.IsNonDetect, "Yes", "No")), modCommon.Max(.Value, 0.00001).ToString("N3"), Math.Log(modCommon.Max(.Value, 0.00001)).ToString("N3"), .PlottingProb.ToString("N3"),
                .NormalProb.ToString("N3"), (Math.Log(modCommon.Max(.Value, 0.00001)) ^ 2).ToString("N3")})
            End If
          End With
        Next i
        html.AppendTableEnd()
        Dim ExplanationText As String = "Table of selected data sorted by value after applying robust analysis of BDL values:" & vbCrLf &
          "1. Use a value of 1/2 DL for BDL results, sort and rank data" & vbCrLf &
          "2. Perform log-transformed regression on non-BDL values" & vbCrLf &
          "3. Compute robust replacement values for the BDL data using their rank and the regression results" & vbCrLf &
          "4. Create a robust data series using replacement values (robust) for BDLs and actual values for non-BDL" & vbCrLf &
          "5. Re-sort data set based on the robust data series and assign an updated rank" & vbCrLf &
          "6. Perform a second regression using the non-BDL values and their updated std. normal deviates" & vbCrLf &
          "7. Recompute the robust replacement values for the BDL values based on the second regression results" & vbCrLf &
          "8. Loop until all values are sorted, then compute statistics on the final adjusted data set"
        html.AppendPara(clsHTMLBuilder.enumAlign.Left, ExplanationText)

        'Write outliers table to HTML
        html.AppendPara()
        html.AppendTable()
        html.AppendTableRow().AppendTableColumnHeading("Outliers", 7).AppendTableRowEnd()

        'Tabulate data
        html.AppendTableColumn("Sample", "Sample Number", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Date-time", "Date-time of observation", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Center)
        html.AppendTableColumn("Database\nValue", "Original value stored in database", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Detection\nLimit", "Specified detection limit for observation", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Is BDL?", "Is BDL if QCODE value is T or U", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("Robust\nValue", "Database value or estimate of BDL value using robust BDL analysis (least-squares fit to non-BDL values)", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)
        html.AppendTableColumn("LN(Robust\nValue)", "Natural logarithm of robust value", Controls.clsHTMLBuilder.enumAlign.Center, Controls.clsHTMLBuilder.enumAlign.Right)

        For i As Integer = 1 To UBound(Data1)
          With Data1(i)
            If .Outlier Then
              html.AppendTableRow(New String() {.SampleNum.ToString("N0"), .DateTime.ToString("MM/dd/yyyy HH:mm"), .DBValue.ToString("N3"), .DL.ToString("N3"),
                CStr(IIf(.IsNonDetect, "Yes", "No")), modCommon.Max(.Value, 0.00001).ToString("N3"), Math.Log(modCommon.Max(.Value, 0.00001)).ToString("N3")})
            End If
          End With
        Next i
        html.AppendTableEnd()
        ExplanationText = "Outliers are determined by comparing the Robust Value to the statistically determined Upper and Lower Fence values."
        html.AppendPara(clsHTMLBuilder.enumAlign.Left, ExplanationText)

        ' Data1 is in value order, so SampleNum maps each entry back to its date-ordered slot in
        ' Data. PerformAnalysis reads Outlier and Value from Data for its ANOVA sums.
        For i As Integer = 1 To UBound(Data1)
          With Data1(i)
            Data(.SampleNum).Outlier = .Outlier
            Data(.SampleNum).Value = .Value
          End With
        Next i
      End Using

      Return True
    Catch ex As Exception
      frmError.ErrorMsg("", ex)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' LogTransform selects whether each value or ln(max(value, 0.00001)) is summarized. In log mode,
  ''' the Cox limits and arithmetic estimates are filled as well.
  ''' </summary>
  Private Sub CalcStats(ByRef Data() As DataType, ByRef Stats As StatType, ByRef LogTransform As Boolean)
    'Calculates statistics for the data.
    'If the data has been transformed to log-space, calculates double transforms (back to original units)
    Try
      Stats.Num = 0
      Dim SumVal As Double = 0
      Dim SumSq As Double = 0
      Stats.NumOutliers = 0
      Stats.NumBDL = 0
      ' Sentinels that any real value replaces. With no non-outlier values they stay at ±1E+38.
      Stats.Min = 1.0E+38
      Stats.Max = -Stats.Min
      For i As Integer = 1 To UBound(Data)
        Dim Value As Double
        ' Outliers are excluded from the sums, count, Min and Max, but NumBDL below counts every
        ' record, outliers included.
        If Data(i).Outlier Then
          Stats.NumOutliers = Stats.NumOutliers + 1
        Else
          Value = IIf(LogTransform, Math.Log(modCommon.Max(Data(i).Value, 0.00001)), Data(i).Value)
          Stats.Num = Stats.Num + 1
          SumVal = SumVal + Value
          SumSq = SumSq + Value ^ 2
          If Value < Stats.Min Then Stats.Min = Value
          If Value > Stats.Max Then Stats.Max = Value
        End If
        If Data(i).IsNonDetect Then Stats.NumBDL = Stats.NumBDL + 1
      Next i
      ' With no non-outlier values, Num is 0 and Mean is NaN. When Num is 1 or less, everything
      ' after this keeps whatever the passed structure already held.
      Stats.Mean = SumVal / Stats.Num
      If Stats.Num > 1 Then
        ' Values that are effectively constant get zero spread, and every quantile equals the
        ' mean.
        If Math.Abs(Stats.Min - Stats.Max) < 0.00001 Then
          Stats.StDev = 0
          Stats.Q10 = Stats.Mean
          Stats.Q25 = Stats.Mean
          Stats.Q75 = Stats.Mean
          Stats.Q90 = Stats.Mean
        Else
          ' Sample standard deviation from running sums, sqrt((nΣx² − (Σx)²)/(n(n−1))). For 1, 2,
          ' 3: (3·14 − 36)/(3·2) = 1, so StDev = 1.
          Stats.StDev = Math.Sqrt((Stats.Num * SumSq - SumVal ^ 2) / (Stats.Num * (Stats.Num - 1.0)))
          ' Quantiles come from a fitted normal, not from ranks. For example, Q25 = Mean −
          ' 0.674·StDev.
          Stats.Q10 = NormInv(0.1, Stats.Mean, Stats.StDev)
          Stats.Q25 = NormInv(0.25, Stats.Mean, Stats.StDev)
          Stats.Q75 = NormInv(0.75, Stats.Mean, Stats.StDev)
          Stats.Q90 = NormInv(0.9, Stats.Mean, Stats.StDev)
        End If
        ' A zero mean is replaced by 0.0001 to avoid dividing by zero.
        Stats.CV = Stats.StDev / IIf(Stats.Mean = 0, 0.0001, Stats.Mean)
        Stats.IQR = Stats.Q75 - Stats.Q25
        ' With normal quartiles, IQR ≈ 1.349·StDev, so the fences sit about 2.698 standard
        ' deviations either side of the mean.
        Stats.LFence = Stats.Q25 - 1.5 * Stats.IQR
        Stats.UFence = Stats.Q75 + 1.5 * Stats.IQR
        Stats.StdError = Stats.StDev / Math.Sqrt(Stats.Num)
        ' t95 has Num − 1 degrees of freedom, those of the sample's standard deviation. TInv is
        ' two-tailed, so 0.05 gives the 95% value, about 2.306 for 8 degrees of freedom.
        If Stats.Num > 1 Then Stats.t95 = TInv(0.05, Stats.Num - 1)
        Stats.CI = Stats.StdError * Stats.t95
        Stats.LCL = Stats.Mean - Stats.CI
        Stats.UCL = Stats.Mean + Stats.CI
        If LogTransform Then 'compute cox LCL/UCL
          ' Modified Cox half-width: t·sqrt(s²/n + s⁴/(2(n−1))). The limits are centered on Mean +
          ' s²/2, the log of the lognormal mean, and stay in log units until the report applies
          ' Exp.
          Dim X As Double = Stats.t95 * (Math.Sqrt(Stats.StDev ^ 2 / Stats.Num + Stats.StDev ^ 4 / (2 * (Stats.Num - 1))))
          Stats.CoxLCL = Stats.Mean + (Stats.StDev ^ 2) / 2 - X
          Stats.CoxUCL = Stats.Mean + (Stats.StDev ^ 2) / 2 + X
          ' Lognormal back-transforms: the mean is exp(μ + σ²/2), the median exp(μ), and the CV
          ' sqrt(exp(σ²) − 1). For σ = 1 the CV is about 1.311.
          Stats.ArithEstMean = Math.Exp(Stats.Mean + 0.5 * Stats.StDev ^ 2)
          Stats.ArithEstMedian = Math.Exp(Stats.Mean)
          Stats.ArithEstCV = Math.Sqrt(Math.Exp(Stats.StDev ^ 2) - 1)
          Stats.ArithEstStDev = Stats.ArithEstMean * Stats.ArithEstCV
        End If
      End If

    Catch ex As Exception
      frmError.ErrorMsg("", ex)
    End Try
  End Sub

  ''' <summary>
  ''' Returns exp of the normal quantile at Probability. A zero StDev short-circuits to exp(Mean).
  ''' If an exception is reported, the function returns its default of 0.
  ''' </summary>
  Private Function Exp_NormInv(ByRef Probability As Double, ByRef Mean As Double, ByRef StDev As Double) As Double
    'Computes the NormInv of the Probability and Mean/StDev
    'Then computes the exponent
    Try
      If StDev = 0 Then
        Return Math.Exp(Mean)
      Else
        Return Math.Exp(NormInv(Probability, Mean, StDev))
      End If
    Catch ex As Exception
      frmError.ErrorMsg("", ex)
    End Try
  End Function


  Friend Sub HelpAcquire()
    MessageBox.Show("This utility is designed to extract selected data from the FL BMP Access database, perform multiple statistical analyses on the data, and create a new output spreadsheet that contains the extracted data and analysis results.\n\nThe approach taken in the development of the FL BMP Database is to use statistical characterizations of the Dataset 1 and Dataset 2 concentrations to evaluate the effectiveness of the BMPs. The Event Mean Concentration method describes the statistical distributions of the upstream and downstream water quality to determine if there are statistically significant differences, as well as confidence limits about the expected average values. This method provides standard descriptive statistics, box & whisker charts, normal probability charts and time-series plots of the transformed data for both the Dataset 1 and 2 data. This information is used to demonstrate the differences in the mean EMCs, including confidence intervals, as well as the performance of the BMP throughout the range of influent and effluent EMCs.".ToFmt(),
                    "Help with EMC Analysis Utility", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

  ''' <summary>
  ''' Turns each single character of List into one SQL list item, quoted unless Numeric, so "AB"
  ''' becomes 'A','B'. An empty List yields a fixed placeholder item.
  ''' </summary>
  Private Function InList(ByRef List As String, ByRef Numeric As Boolean) As String
    Try
      InList = ""
      If List = "" Then
        InList = IIf(Numeric, "123456789", "'qwerty'")
      Else
        Dim i As Integer
        For i = 1 To Len(List)
          InList = InList & IIf(i = 1, "", ",") & IIf(Numeric, "", "'") & Mid(List, i, 1) & IIf(Numeric, "", "'")
        Next
      End If

    Catch ex As Exception
      frmError.ErrorMsg("", ex)
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Compares ln(max(Value, 0.00001)) against fences that CalcStats computed in log mode. Records
  ''' already flagged are skipped, so a True result always means at least one new flag.
  ''' </summary>
  Private Function NewOutlierFound(ByRef Data() As DataType, ByRef Stats As StatType) As Boolean
    'Tests for outliers and, if found, marks their corresponding flags.  Returns true if any flag was recomputed to true.
    Try
      NewOutlierFound = False
      ' With zero spread the fences collapse onto the mean, so no values are flagged.
      If Stats.StDev = 0 Then Exit Function

      For i As Integer = 1 To UBound(Data)
        If Not Data(i).Outlier And (Math.Log(modCommon.Max(Data(i).Value, 0.00001)) < Stats.LFence Or Math.Log(modCommon.Max(Data(i).Value, 0.00001)) > Stats.UFence) Then
          Data(i).Outlier = True
          NewOutlierFound = True
        End If
      Next

    Catch ex As Exception
      frmError.ErrorMsg("", ex)
    End Try
  End Function

  ''' <summary>
  ''' Late-bound scan of a 1-based collection exposing Count and items with a Name property. The
  ''' comparison is an exact string match.
  ''' </summary>
  Friend Function ObjectContains(ByRef Collection As Object, Item As String) As Boolean
    'Evaluates whether the collection contains item.
    For i As Integer = 1 To Collection.count
      If Collection(i).Name = Item Then
        Return True
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' The statistical outliers of one set of results, as AcquireData finds them: the values outside the
  ''' log-space fences (Q25 - 1.5 IQR, Q75 + 1.5 IQR), found again without the outliers until no new one
  ''' appears. Returns each value's flag (in the given order) and the last fences in result units.
  ''' </summary>
  Friend Function FindOutliers(Values As IList(Of Double)) As (Outlier As Boolean(), LFence As Double, UFence As Double)
    ' One slot larger than the list so values sit at 1..Count, matching the indexing CalcStats and
    ' NewOutlierFound use. Skip(1) below drops the empty slot.
    Dim Data(Values.Count) As DataType
    For i As Integer = 1 To Values.Count
      Data(i).Value = Values(i - 1)
    Next
    Dim LogStats As New StatType
    Do
      CalcStats(Data, LogStats, True)
    Loop While NewOutlierFound(Data, LogStats)
    ' The fences are exponentiated because CalcStats ran in log mode. An input list that never
    ' gets a nonzero StDev returns exp of whatever fences that last pass left.
    Return ((From d In Data.Skip(1) Select d.Outlier).ToArray, Math.Exp(LogStats.LFence), Math.Exp(LogStats.UFence))
  End Function

  Friend Enum enumConsolidate
    StationID
    BranchID
    HUC8
    HUC12
  End Enum

  ''' <summary>
  ''' Returns False as soon as either dataset fails to load or an exception is reported. The Finally
  ''' block resets the progress display on every exit, early returns included.
  ''' </summary>
  Friend Function PerformAnalysis(ByRef html As Controls.clsHTMLBuilder, IncludeBDLs As Boolean, Consolidate As enumConsolidate,
                                  TableName1 As String, Station_ID1 As String, PCode1 As String, CCode1 As String, MinDate1 As DateTime, MaxDate1 As DateTime,
                                  TableName2 As String, Station_ID2 As String, PCode2 As String, CCode2 As String, MinDate2 As DateTime, MaxDate2 As DateTime) As Boolean
    'Gathers data from the two data PCodes, then orchastrates calculating stats on the data and writing to the html file.
    Try
      Dim Stats1 As New StatType, Stats2 As New StatType, LogStats1 As New StatType, LogStats2 As New StatType
      Dim LogX1 As Double, LogX2 As Double, LogXSq1 As Double, LogXSq2 As Double
      Dim SumSqLogX As Double, SumSqLogX1 As Double, SumSqLogX2 As Double, SumSqTotal As Double

      'Acquire data - this scrapes the data and calculates stats on the data.
      Dim Data1() As DataType = Nothing, Data2() As DataType = Nothing
      ' Per-dataset detail goes into this separate builder so it can be appended after the summary
      ' tables written to html.
      Dim html1 As New Controls.clsHTMLBuilder("Comparative Statistics")
      html1.DefaultFontFamily = """Helvetica Narrow"",""Arial Narrow"",Tahoma,Arial,Helvetica,sans-serif"

      ' Arguments are passed positionally, so Stats1/Stats2 receive AcquireData's log-space
      ' statistics and LogStats1/LogStats2 its untransformed ones. The log-transformed table and
      ' the Cox and ArithEst rows below therefore read from Stats1/Stats2.
      If Not AcquireData(html1, TableName1, Consolidate, Station_ID1, PCode1, CCode1, MinDate1, MaxDate1, IncludeBDLs, "Dataset 1", Data1, LogStats1, Stats1) Then Return False
      If Not AcquireData(html1, TableName2, Consolidate, Station_ID2, PCode2, CCode2, MinDate2, MaxDate2, IncludeBDLs, "Dataset 2", Data2, LogStats2, Stats2) Then Return False
      modWRDB.MainForm.WriteProgress("Please wait, updating Summary Stats worksheet...")

      html.AppendHeading(clsHTMLBuilder.enumHeading.h1, clsHTMLBuilder.enumAlign.Center, modWRDB.Project.Name)
      html.AppendHeading(clsHTMLBuilder.enumHeading.h2, clsHTMLBuilder.enumAlign.Center, modWRDB.Project.ReportHeading1)
      html.AppendHeading(clsHTMLBuilder.enumHeading.h2, clsHTMLBuilder.enumAlign.Center, modWRDB.Project.ReportHeading2)
      html.AppendPara()
      html.AppendHeading(clsHTMLBuilder.enumHeading.h3, clsHTMLBuilder.enumAlign.Center, "Comparative Statistics Report")
      html.AppendPara()
      html.AppendTable()
      html.AppendTableRow.AppendTableColumnHeading("Summary Statistics", 2).AppendTableRowEnd()
      html.AppendTableColumn("", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.None)
      html.AppendTableColumn("", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Left)
      html.AppendTableRow(New String() {"Dataset 1:", $"Table={TableName1}; Location ID={Station_ID1}; PCode={PCode1}; CCode={CCode1}; Dates={MinDate1:d} to {MaxDate1:d}"}).AppendTableRowEnd()
      html.AppendTableRow(New String() {"Dataset 2:", $"Table={TableName2}; Location ID={Station_ID2}; PCode={PCode2}; CCode={CCode2}; Dates={MinDate2:d} to {MaxDate2:d}"}).AppendTableRowEnd()
      html.AppendTableRow(New String() {"Criteria:", $"Include BDLs={IIf(IncludeBDLs, "Y", "N")}"}).AppendTableRowEnd()
      html.AppendTableEnd()

      html.AppendPara()
      html.AppendTable()
      html.AppendTableRow.AppendTableColumnHeading("Statistics for Log-transformed Data:", 3).AppendTableRowEnd()
      html.AppendTableColumn("Statistic", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center, 34, clsHTMLBuilder.enumWidthUnits.Percent)
      html.AppendTableColumn("Dataset 1", "Dataset 1 statistics", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right, 33, clsHTMLBuilder.enumWidthUnits.Percent)
      html.AppendTableColumn("Dataset 2", "Dataset 2 statistics", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right, 33, clsHTMLBuilder.enumWidthUnits.Percent)
      ' Num is the count of non-outlier values that entered the statistics, not the total
      ' extracted.
      html.AppendTableRow(0, "Data Count", "Total Number of values extracted from database", New Double() {Stats1.Num, Stats2.Num})
      html.AppendTableRow(0, "# BDL", "Number of values identified as below detection limits (BDL)", New Double() {Stats1.NumBDL, Stats2.NumBDL})
      html.AppendTableRow(0, "# Outliers", "Number of values that are above or below the fence values and considered outliers from the distribution", New Double() {Stats1.NumOutliers, Stats2.NumOutliers})
      html.AppendTableRow(3, "Mean", "Average value of the log-transformed values", New Double() {Stats1.Mean, Stats2.Mean})
      html.AppendTableRow(3, "Std Dev", "Standard deviation of the log-transformed values", New Double() {Stats1.StDev, Stats2.StDev})
      html.AppendTableRow(3, "Minimum", "Minimum value of the log-transformed values", New Double() {Stats1.Min, Stats2.Min})
      html.AppendTableRow(3, "Maximum", "Maximum value of the log-transformed values", New Double() {Stats1.Max, Stats2.Max})
      html.AppendTableRow(3, "Q10", "Estimated 10th percentile value of the log-transformed distribution", New Double() {Stats1.Q10, Stats2.Q10})
      html.AppendTableRow(3, "Q25", "Estimated 25th percentile value of the log-transformed distribution (aka First Quartile)", New Double() {Stats1.Q25, Stats2.Q25})
      html.AppendTableRow(3, "Q75", "Estimated 75th percentile value of the log-transformed distribution (aka Third Quartile)", New Double() {Stats1.Q75, Stats2.Q75})
      html.AppendTableRow(3, "Q90", "Estimated 90th percentile value of the log-transformed distribution", New Double() {Stats1.Q90, Stats2.Q90})
      html.AppendTableRow(3, "IQR", "Inner-quartile range: difference between the 25th and 75th percentiles of the log-transformed distribution", New Double() {Stats1.IQR, Stats2.IQR})
      html.AppendTableRow(3, "95% t", "Student's t at an alpha of 5%", New Double() {Stats1.t95, Stats2.t95})
      html.AppendTableRow(3, "Std Error", "Standard error of estimate", New Double() {Stats1.StdError, Stats2.StdError})
      html.AppendTableRow(3, "95% CI", "95% confidence interval about the mean (Q50) value of the log-transformed distribution", New Double() {Stats1.CI, Stats2.CI})
      html.AppendTableRow(3, "Lower CL", "Mean value of the log-transformed values minus the 95% CI value", New Double() {Stats1.LCL, Stats2.LCL})
      html.AppendTableRow(3, "Upper CL", "Mean value of the log-transformed values plus the 95% CI value", New Double() {Stats1.UCL, Stats2.UCL})
      html.AppendTableRow(3, "Lower Fence", "Lower bounds for outliers (Q25 - 1.5 IQR)", New Double() {Stats1.LFence, Stats2.LFence})
      html.AppendTableRow(3, "Upper Fence", "Upper bounds for outliers (Q75 + 1.5 IQR)", New Double() {Stats1.UFence, Stats2.UFence})
      html.AppendTableEnd()

      'Compute ANOVA
      'LogX = SUM(all points)
      'LogXSq = SUM(all points ^2)
      'SumSqLogX = SUM(all points ^2) - SUM(all points)^2 / N
      'summation of all points(overall):
      For i As Integer = 1 To UBound(Data1)
        With Data1(i)
          If Not .Outlier Then
            LogX1 = LogX1 + Math.Log(modCommon.Max(.Value, 0.00001))
            LogXSq1 = LogXSq1 + Math.Log(modCommon.Max(.Value, 0.00001)) ^ 2
          End If
        End With
      Next i
      For i As Integer = 1 To UBound(Data2)
        With Data2(i)
          If Not .Outlier Then
            LogX2 = LogX2 + Math.Log(modCommon.Max(.Value, 0.00001))
            LogXSq2 = LogXSq2 + Math.Log(modCommon.Max(.Value, 0.00001)) ^ 2
          End If
        End With
      Next i
      SumSqLogX = LogXSq1 + LogXSq2
      'working on Bartlett
      SumSqLogX1 = LogXSq1 - LogX1 ^ 2 / LogStats1.Num
      SumSqLogX2 = LogXSq2 - LogX2 ^ 2 / LogStats2.Num
      ' Total sum of squares about the pooled mean. With group 1 logs {0, 2} and group 2 logs {4,
      ' 6}: 56 − 12²/4 = 20.
      SumSqTotal = SumSqLogX - (LogX1 + LogX2) ^ 2 / (CDbl(LogStats1.Num) + CDbl(LogStats2.Num))
      'working on ANOVA
      Dim SumSqLogXA As Double = SumSqTotal - (SumSqLogX2 + SumSqLogX1)
      ' Within-group degrees of freedom n1 + n2 − 2, which is 2 in the example. A zero value is
      ' replaced by 0.0001 in the division below.
      Dim DFA As Integer = LogStats1.Num + LogStats2.Num - 2
      Dim MSErrorA As Double = (SumSqLogX2 + SumSqLogX1) / IIf(DFA = 0, 0.0001, DFA)
      ' Between SS has one degree of freedom, so it serves directly as the between mean square. In
      ' the example, F = 16 / (4/2) = 8.
      Dim F_Computed As Double = SumSqLogXA / IIf(MSErrorA = 0, 0.0001, MSErrorA)
      Dim ProbF As Double
      ' A non-positive F gets 999, which falls on the FAILS branch of the verdict row. If FDist
      ' throws, ProbF is 0 and the verdict reads PASS.
      If F_Computed <= 0 Then
        ProbF = 999
      Else
        Try
          ' The Excel-style right-tail F probability with (1, DFA) degrees of freedom. A DFA of 0
          ' is passed as 1.
          ProbF = FDist(F_Computed, 1, IIf(DFA = 0, 1, DFA))
        Catch ex As Exception
          ProbF = 0
        End Try
      End If

      html.AppendPara()
      html.AppendTable()
      html.AppendTableRow.AppendTableColumnHeading("ANOVA Analysis:", 4).AppendTableRowEnd()
      html.AppendTableColumn("ANOVA", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center, 25, clsHTMLBuilder.enumWidthUnits.Percent)
      html.AppendTableColumn("LN(Dataset 1)", "Statistics for log-transformed dataset 1", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right, 25, clsHTMLBuilder.enumWidthUnits.Percent)
      html.AppendTableColumn("LN(Dataset 2)", "Statistics for log-transformed dataset 2", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right, 25, clsHTMLBuilder.enumWidthUnits.Percent)
      html.AppendTableColumn("All", "Statistics for all data together", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right, 25, clsHTMLBuilder.enumWidthUnits.Percent)
      html.AppendTableRow(3, "Sum", "Sum of log-transformed data", New Double() {LogX1, LogX2, LogX1 + LogX2})
      html.AppendTableRow(3, "Sum^2", "Square of sum", New Double() {LogXSq1, LogXSq2, SumSqLogX})
      html.AppendTableRow(3, "Sum Sq.", "Sum of squares", New Double() {SumSqLogX1, SumSqLogX2})
      ' Count-weighted average of the two log means, which equals the pooled mean of all
      ' non-outlier log values.
      html.AppendTableRow(3, "Overall Mean", "Mean of dataset 1 and dataset 2 log-transformed data together", New Double() {(Stats1.Mean * Stats1.Num + Stats2.Mean * Stats2.Num) / (Stats1.Num + Stats2.Num)})
      html.AppendTableEnd()

      html.AppendPara()
      html.AppendTable()
      html.AppendTableColumn("Source", "Analysis of Variance Table (continued): a parametric test used to determine whether the log-transformed mean value of dataset 1 is equal to that of dataset 2", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center)
      html.AppendTableColumn("SS", "Sum of squares", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right)
      html.AppendTableColumn("df", "Degrees of freedom", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right)
      html.AppendTableColumn("MS", "Mean sum of squares", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right)
      html.AppendTableRow(3, "Btwn groups", "Statistics between dataset 1 and dataset 2 series", New Double() {SumSqTotal - (SumSqLogX2 + SumSqLogX1), 1, SumSqLogXA})
      html.AppendTableRow(3, "Wthn groups", "Statistics within each series", New Double() {SumSqLogX2 + SumSqLogX1, DFA, MSErrorA})
      html.AppendTableRow(3, "Total", "Total sum of squares", New Double() {SumSqTotal})
      html.AppendTableRow(3, "F", "Computed F statistic to evaluate if means are different = MS Between/MS Within", New Double() {F_Computed})
      html.AppendTableRow(3, "P", "Probability that the dataset 1 and 2 distributions have the same mean value (statistically)", New Double() {ProbF})
      ' The verdict uses a fixed 0.05 cut-off on ProbF.
      html.AppendTableRow.AppendTableCell(clsHTMLBuilder.enumAlign.Center, 1, 4, IIf(ProbF > 0.05, "FAILS: NO DIFFERENCE IN MEANS", "PASS: MEANS ARE DIFFERENT"))
      html.AppendTableEnd()

      'Effluent Probability Method
      html.AppendPara()
      html.AppendTable()
      html.AppendTableRow.AppendTableColumnHeading("Effluent Probability Method:", 3).AppendTableRowEnd()
      html.AppendTableColumn(" ", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Center, 50, clsHTMLBuilder.enumWidthUnits.Percent)
      html.AppendTableColumn("Dataset 1", "Dataset 1 statistics", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right, 25, clsHTMLBuilder.enumWidthUnits.Percent)
      html.AppendTableColumn("Dataset 2", "Dataset 2 statistics", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right, 25, clsHTMLBuilder.enumWidthUnits.Percent)
      html.AppendTableRow(3, "Arithmetic Est. of Mean:", "", New Double() {Stats1.ArithEstMean, Stats2.ArithEstMean})
      html.AppendTableRow(3, "Modified Cox 95% UCL:", "Upper 95% confidence limit about the estimated mean (using the Modified Cox method)", New Double() {Math.Exp(Stats1.CoxUCL), Math.Exp(Stats2.CoxUCL)})
      html.AppendTableRow(3, "Modified Cox 95% LCL:", "Lower 95% confidence limit about the estimated mean (using the Modified Cox method)", New Double() {Math.Exp(Stats1.CoxLCL), Math.Exp(Stats2.CoxLCL)})
      ' Fractional reduction from dataset 1 to dataset 2: arithmetic-estimate means of 10 and 4
      ' give 0.6.
      html.AppendTableRow(3, "Average Difference:", "Estimated average percent reduction", New Double() {(Stats1.ArithEstMean - Stats2.ArithEstMean) / Stats1.ArithEstMean})
      ' Cox limits are stored in log units, so each is exponentiated before differencing. The
      ' result is formatted as a percentage with one decimal, e.g. 60.0%.
      html.AppendTableRow(New String() {"Max. Diff. (Dataset 1 UCL - Dataset 2 LCL):", ((Math.Exp(Stats1.CoxUCL) - Math.Exp(Stats2.CoxLCL)) / Math.Exp(Stats1.CoxUCL)).ToString("P1")})
      html.AppendTableRow(New String() {"Max. Diff. (Dataset 1 LCL - Dataset 2 UCL):", ((Math.Exp(Stats1.CoxLCL) - Math.Exp(Stats2.CoxUCL)) / Math.Exp(Stats1.CoxLCL)).ToString("P1")})
      html.AppendTableEnd()
      ' The detail tables for both datasets follow the summary, in the order AcquireData wrote
      ' them.
      html.AppendHTML(html1.ToStringPartial)


      Return True

    Catch ex As Exception
      frmError.ErrorMsg("", ex)
      Return False
    Finally
      ' Runs on success, failure and early return alike, so the progress message never outlives
      ' the analysis.
      modWRDB.MainForm.WriteProgress
    End Try
  End Function

  ''' <summary>
  ''' Ascending exchange sort on Value, costing O(n²) comparisons. The sort is done in place on the
  ''' caller's array, from index 1 (index 0 is not used for samples).
  ''' </summary>
  Private Sub RippleSort(ByRef DataArray() As DataType)
    'Ripple sorts the data array based on the value.
    Dim i As Integer
    Dim j As Integer

    Try
      'memory to hold values
      Dim Temp As DataType
      Dim Max As Integer = UBound(DataArray)

      ' Each outer pass carries the largest remaining Value up to position i, shrinking the range
      ' by one. Strict > keeps equal values in their current order. With LBound 0, comparisons
      ' start at pair (1, 2), so slot 0 never moves.
      For i = Max To (LBound(DataArray) + 2) Step -1
        For j = (LBound(DataArray) + 2) To i
          If DataArray(j - 1).Value > DataArray(j).Value Then
            Temp = DataArray(j - 1)
            DataArray(j - 1) = DataArray(j)
            DataArray(j) = Temp
          End If
        Next j
      Next i

    Catch ex As Exception
      frmError.ErrorMsg("", ex)
    End Try
  End Sub


End Module
