Imports System.Reflection
Imports System.Threading
Imports WRDB.Data
Imports Xunit

' Edit > Calculate: the calculation forms on known values, as frmMain.mnuCalc_Click and
' mnuCalcMissing_Click open them.
Public Class CalcTests

    ''' <summary>Support tables, Working table Data with the rows given (station, date, PCode, result), PCodes and CCodes used below; then Data is opened as File > Open Working does.</summary>
    Private Shared Async Function OpenDataAsync(f As frmMain, ParamArray Rows As (Sta As String, Dt As String, PCode As String, Result As Double)()) As Task
        With Project
            Assert.True(.CreateAllSupportTables())
            Assert.True(.CreateTable(clsProject.enumTableTypes.Journal, ""))
            Assert.True(.CreateTable(clsProject.enumTableTypes.Working, "Data"))
            .DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('ST1', 'Station 1')")
            For Each pc In {"DO", "TEMP", "CHLA", "FLOW", "DOAVG", "TSI", "Q7", "PH", "TDS", "HARD", "ALK", "TP", "TN", "SECCHI", "PSAT", "LOAD", "WQI", "LSI"}
                .DB.ExecuteNonQuery($"INSERT INTO PCodes (PCode, Anal_Name) VALUES ('{pc}', '{pc} name')")
            Next
            .DB.ExecuteNonQuery("INSERT INTO CCodes (CCode, CCode_Name) VALUES ('CALC', 'Calculated')")
            Using t As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, "Data")
                t.BeginTransaction()
                For Each r In Rows
                    Assert.True(Await t.InsertRecordAsync(New clsDataRecord(r.Sta, CDate(r.Dt), r.PCode, r.Result, "")))
                Next
                Await t.CloseAsync(clsWRDBTable.enumEndTransaction.Commit, True)
            End Using
            .UpdateTrackingRecord("Data", .GetRecordCount("Data", ""), True, Integer.MinValue)
        End With
        ApplicationSettings.SetKey(modSettings.enumKey.PriorSelectSQL, "")     ' nothing selected yet in this new project
        Assert.True(Await f.OpenDataTableAsync("Data", f.prog))
    End Function

    ''' <summary>The rows of Data that fit Where, as (date, result), in date order.</summary>
    Private Shared Function Results(Where As String) As List(Of (Dt As Date, Result As Double))
        Return Project.DB.GetRecordList($"SELECT Date_Time, Result FROM Data WHERE {Where} ORDER BY Date_Time").Select(Function(r) (CDate(r(0)), CDbl(r(1)))).ToList
    End Function

    ''' <summary>Selects the first item of cbo whose text starts with Text.</summary>
    Private Shared Sub Pick(cbo As ComboBox, Text As String)
        Dim i = cbo.Items.Cast(Of Object).ToList.FindIndex(Function(o) cbo.GetItemText(o).StartsWith(Text))
        Assert.True(i >= 0, $"{cbo.Name}: no item {Text} in {String.Join(", ", cbo.Items.Cast(Of Object).Select(Function(o) cbo.GetItemText(o)))}")
        cbo.SelectedIndex = i
    End Sub

    ''' <summary>
    ''' Calculate > Aggregate from the main window's menu on a Working table of hourly DO values: the
    ''' selection is confirmed (all records), and daily means are appended at the start of each day.
    ''' </summary>
    <Fact>
    Public Sub Aggregate_FromTheCalcMenu_AppendsDailyMeans()
        MainWindow.Run("CalcAgg", Async Function(f As frmMain)
                                      Await OpenDataAsync(f, ("ST1", "2020-05-01 06:00", "DO", 6), ("ST1", "2020-05-01 12:00", "DO", 8), ("ST1", "2020-05-01 18:00", "DO", 10),
                                                          ("ST1", "2020-05-02 06:00", "DO", 5), ("ST1", "2020-05-02 12:00", "DO", 7))
                                      Await AggregateMeansAsync(f, "Daily")
                                      Await MainWindow.Until(Function() Results("PCode='DO'").Count = 7)
                                      Assert.Equal({(#2020-05-01#, 8.0), (#2020-05-02#, 6.0)}, Results("CCode='CALC'").ToArray)
                                  End Function)
    End Sub

    ''' <summary>Aggregate by growing season (March 15 to November 15 unless set): a season's first record, the next one after the last season's end, counts in its season.</summary>
    <Fact>
    Public Sub Aggregate_GrowingSeason_CountsTheFirstRecordOfEachSeason()
        MainWindow.Run("CalcAggGrow", Async Function(f As frmMain)
                                          Await OpenDataAsync(f, ("ST1", "2020-06-01 12:00", "DO", 5), ("ST1", "2020-07-01 12:00", "DO", 7), ("ST1", "2021-06-01 12:00", "DO", 10), ("ST1", "2021-07-01 12:00", "DO", 12))
                                          Await AggregateMeansAsync(f, "Growing")
                                          Assert.Equal({(#2020-03-15#, 6.0), (#2021-03-15#, 11.0)}, Results("CCode='CALC'").ToArray)
                                      End Function)
    End Sub

    ''' <summary>Aggregate by four seasons, annual summary, from April 1: a record before April 1 of the first record's year belongs to the season year before (which lacks its other seasons), not to the first whole one.</summary>
    <Fact>
    Public Sub Aggregate_FourSeasonsAnnual_LeavesTheYearBeforeOut()
        MainWindow.Run("CalcAggSeas", Async Function(f As frmMain)
                                          SaveSetting("WRDB6", "frmCalcAgg", "WinterMonth", "April")
                                          Await OpenDataAsync(f, ("ST1", "2020-02-15 12:00", "DO", 100), ("ST1", "2020-05-01 12:00", "DO", 1), ("ST1", "2020-08-01 12:00", "DO", 2), ("ST1", "2020-11-01 12:00", "DO", 3), ("ST1", "2021-02-01 12:00", "DO", 4))
                                          Await AggregateMeansAsync(f, "Four Seasons (Annual")
                                          Assert.Equal({(#2020-04-01#, 2.5)}, Results("CCode='CALC'").ToArray)
                                      End Function)
    End Sub

    ''' <summary>
    ''' Aggregate of all the stations under one station ID ((Selected Station ID), station ALL), with Append to Stations:
    ''' where no station has coordinates, ALL is updated as a spatial aggregate with none.
    ''' </summary>
    <Fact>
    Public Sub Aggregate_AllStationsUnderOneID_AppendsTheStationWithoutCoordinates()
        MainWindow.Run("CalcAggAll", Async Function(f As frmMain)
                                         Await OpenDataAsync(f, ("ST1", "2020-05-01 06:00", "DO", 6), ("ST2", "2020-05-01 12:00", "DO", 8))
                                         Project.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID) VALUES ('ALL')")
                                         Await AggregateMeansAsync(f, "Daily", "(Selected", "ALL")
                                         Assert.Equal({(#2020-05-01#, 7.0)}, Results("CCode='CALC'").ToArray)
                                         Dim Sta = Project.DB.GetRecordList("SELECT Station_Type, Latitude FROM Stations WHERE Station_ID='ALL'").Single
                                         Assert.Equal("Spatial Aggregate on (Selected Station ID)", CStr(Sta(0)))
                                         Assert.True(IsDBNull(Sta(1)))
                                     End Function)
    End Sub

    ''' <summary>Aggregate over the stations sharing a Stations field (Branch_ID): the means of each branch's stations, under the branch's ID.</summary>
    <Fact>
    Public Sub Aggregate_ByBranch_AveragesTheBranchsStations()
        MainWindow.Run("CalcAggBranch", Async Function(f As frmMain)
                                            Await OpenDataAsync(f, ("ST1", "2020-05-01 06:00", "DO", 6), ("ST2", "2020-05-01 12:00", "DO", 8))
                                            Project.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Branch_ID) VALUES ('ST2', 'B1')")
                                            Project.DB.ExecuteNonQuery("UPDATE Stations SET Branch_ID='B1' WHERE Station_ID='ST1'")
                                            Await AggregateMeansAsync(f, "Daily", "Branch_ID")
                                            Assert.Equal({(#2020-05-01#, 7.0)}, Results("CCode='CALC' AND Station_ID='B1'").ToArray)
                                        End Function)
    End Sub

    ''' <summary>Edit > Calculate > Aggregate of the open data: means by the Aggregation picked, dated at the period's beginning, CCode CALC, appended to the current table, over the stations by the Summary field picked (given a Station, under that station's ID, with Append to Stations).</summary>
    Private Shared Async Function AggregateMeansAsync(f As frmMain, Aggregation As String, Optional Summary As String = "(None)", Optional Station As String = "") As Task
        MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
        MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
        MainWindow.Answer(Of frmCalcAgg)(Async Sub(d)
                                             Await MainWindow.Until(Function() d.btnCalc.Enabled AndAlso d.cboCCodeOut.Items.Count > 1)
                                             Pick(d.cboAggregation, Aggregation)
                                             Pick(d.cboOperation, "Mean")
                                             Pick(d.cboOperationSeason, "Mean")
                                             Pick(d.cboAssignedDateTime, "Beginning")
                                             Pick(d.cboCCodeOut, "CALC")
                                             Pick(d.cboSummaryField, Summary)
                                             If Station <> "" Then Pick(d.cboStationID, Station) : d.chkAppendStations.Checked = True : MainWindow.AnswerMessage(DialogResult.OK)
                                             Pick(d.cboTableName, "(Current Table)")
                                             MainWindow.AnswerMessage(DialogResult.OK)
                                             d.btnCalc.PerformClick()
                                         End Sub)
        MainWindow.Click(f.mnuCalcAgg)
        Await MainWindow.Until(Function() Results("CCode='CALC'").Count > 0 AndAlso MainWindow.OpenForm(Of frmCalcAgg)() Is Nothing)
    End Function

    ''' <summary>The value form.Calculate gives for Values (frmCalcCoincident's per-record formula).</summary>
    Private Shared Function Calculate(form As frmCalcCoincident, ParamArray Values As Double()) As Double
        Return CDbl(GetType(frmCalcCoincident).GetMethod("Calculate", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {Values}))
    End Function

    ''' <summary>DO saturation from the APHA 4500-O equation that clsDataYSI.DoSat names (table values 14.621, 9.092, 8.263, 7.559 mg/L in fresh water), and the three results of frmCalcDO.</summary>
    <Fact>
    Public Sub DOSaturation_MatchesTheStandardTable_AndGivesPercentAndDeficit()
        For Each tv In {(0.0, 14.621), (20.0, 9.092), (25.0, 8.263), (30.0, 7.559)}
            Assert.Equal(tv.Item2, clsDataYSI.DoSat(tv.Item1, 0), 3)
        Next
        Assert.Equal(7.457, clsDataYSI.DoSat(25, 18.0655), 3)      ' chlorinity 10 ppt
        Using f As New frmCalcDO(New Progress(Of clsProgress))
            Dim cboResult = CType(GetType(frmCalcDO).GetField("cboResult", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), ComboBox)
            cboResult.SelectedIndex = 0
            Assert.Equal(9.092, Calculate(f, 20, Double.NaN, Double.NaN), 3)
            cboResult.SelectedIndex = 1
            Assert.Equal(80.0, Calculate(f, 20, 0.8 * 9.0924, Double.NaN), 2)
            cboResult.SelectedIndex = 2
            Assert.Equal(2.0, Calculate(f, 20, 9.0924 - 2, 0), 2)
        End Using
    End Sub

    ''' <summary>Loads: 2 mg/L at 100 cfs is 2 × 100 × 5.394 = 1078.8 lb/day (1 mg/L × 1 cfs = 28.317 L/s × 86400 s = 5.394 lb/day).</summary>
    <Fact>
    Public Sub Load_IsConcentrationTimesFlowTimesTheUnitFactor()
        Using f As New frmCalcLoad(New Progress(Of clsProgress))
            Assert.Equal(1078.8, Calculate(f, 2, 100), 6)
            Assert.Equal(28.3168 * 86400 / 453592.37, 5.394, 3)
        End Using
    End Sub

    ''' <summary>LSI = pH − pHs: pH 7.5 at 25 °C, TDS 320, Ca hardness 150 and alkalinity 120 mg/L CaCO3 give pHs 7.684, LSI −0.184.</summary>
    <Fact>
    Public Sub LSI_OfAKnownWater_AndNoValueWithoutPositiveInputs()
        Using f As New frmCalcLSI(New Progress(Of clsProgress))
            Assert.Equal(-0.184, Calculate(f, 7.5, 25, 320, 150, 120), 3)
            Assert.True(Double.IsNaN(Calculate(f, 7.5, 25, 0, 150, 120)))
        End Using
    End Sub

    ''' <summary>WQI: the weighted mean of the ratings of the variables given: DO at 100 % (rating 99, weight 0.17) and pH 7 (88, 0.11) give 94.68.</summary>
    <Fact>
    Public Sub WQI_WeighsTheRatingsOfTheVariablesGiven()
        Using f As New frmCalcWQI(New Progress(Of clsProgress))
            Dim n = Double.NaN
            Assert.Equal((0.17 * 99 + 0.11 * 88) / 0.28, Calculate(f, 100, n, 7, n, n, n, n, n, n), 6)
            Assert.Equal(99.0, Calculate(f, 100, n, n, n, n, n, n, n, n), 6)
            Assert.True(Double.IsNaN(Calculate(f, n, n, n, n, n, n, n, n, n)))
        End Using
    End Sub

    ''' <summary>
    ''' Calculate > Annual (Low Flow) Series from the menu on three calendar years of daily flows at one
    ''' station, 100 cfs except ten days of 20, 30 and 40 cfs, calculated twice (Next, back to Step 1, Next): the
    ''' 7-day annual minima 20, 30 and 40 (dated at the first centred window inside each dip) are appended once,
    ''' and the graph of the series gives the 7Q10 of the fitted normal distribution, 30 − 1.2816 × 10 = 17.18.
    ''' </summary>
    <Fact>
    Public Sub LowFlow_FromTheCalcMenu_AppendsThe7DayAnnualMinima_AndGraphsThe7Q10()
        Dim Rows As New List(Of (Sta As String, Dt As String, PCode As String, Result As Double))
        For i = 0 To (#2003-12-31# - #2001-01-01#).Days
            Dim d = #2001-01-01#.AddDays(i)
            Dim Dip = d.Month = d.Year - 1994 AndAlso d.Day <= 10    ' July 2001, August 2002, September 2003
            Rows.Add(("ST1", d.ToString("yyyy-MM-dd"), "FLOW", If(Dip, 20 + 10 * (d.Year - 2001), 100)))
        Next
        MainWindow.Run("CalcFlow", Async Function(f As frmMain)
                                       Await OpenDataAsync(f, Rows.ToArray)
                                       MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                       MainWindow.Answer(Of frmCalcFlow)(Async Sub(d)
                                                                             Await MainWindow.Until(Function() d.Enabled AndAlso d.cboCCodeOut.Items.Count > 1)
                                                                             Pick(d.cboPCodeIn, "FLOW")
                                                                             Pick(d.cboCCodeIn, "<Null>")
                                                                             Pick(d.cboPCodeOut, "Q7")
                                                                             Pick(d.cboCCodeOut, "CALC")
                                                                             Pick(d.cboNumDays, "7")
                                                                             Pick(d.cboExtractFor, "Calendar")
                                                                             Pick(d.cboExtractType, "Minima")
                                                                             d.cboMissingValues.SelectedIndex = 0
                                                                             Pick(d.cboTableName, "(Current Table)")
                                                                             d.btnCalc.PerformClick()
                                                                             Await MainWindow.Until(Function() d.dgAnnual.Rows.Count = 3)
                                                                             d.TabMain.SelectedIndex = 0     ' back to Step 1 and Next again: the first results are not kept
                                                                             d.btnCalc.PerformClick()
                                                                             Await MainWindow.Until(Function() d.TabMain.SelectedIndex = 1 AndAlso d.dgAnnual.Rows.Count = 3)
                                                                             MainWindow.AnswerMessage(DialogResult.OK)
                                                                             d.btnCalc.PerformClick()
                                                                         End Sub)
                                       MainWindow.Click(f.mnuCalcFlow)
                                       Await MainWindow.Until(Function() WRDB.Graph.modGraph.GraphForm IsNot Nothing AndAlso WRDB.Graph.modGraph.GraphForm.ActiveGraphTab(-1)?.GraphOptions.NoteText.Contains("7Q10") = True)
                                       Assert.Equal({(#2001-07-04#, 20.0), (#2002-08-04#, 30.0), (#2003-09-04#, 40.0)}, Results("PCode='Q7'").ToArray)
                                       Dim Note As String = WRDB.Graph.modGraph.GraphForm.ActiveGraphTab(-1).GraphOptions.NoteText
                                       Assert.Contains("Computed 7Q10 = 17.18", Note)
                                       WRDB.Graph.modGraph.GraphForm.Close()
                                   End Function, 120)
    End Sub

    ''' <summary>
    ''' Runs a calculation of frmCalcCoincident from its menu item: the inputs (PCodes in InputNames' order, Nothing for
    ''' "(Not Used)") are chosen, Preview, then Append to the current table under PCodeOut and CCode CALC.
    ''' </summary>
    Private Shared Async Function CalcCoincidentAsync(Of T As frmCalcCoincident)(f As frmMain, Item As ToolStripItem, PCodeOut As String, Setup As Action(Of T), ParamArray Inputs As String()) As Task
        Dim Base = GetType(frmCalcCoincident), NonPublic = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim Ctl = Function(d As T, Name As String) If(Base.GetField(Name, NonPublic)?.GetValue(d), Base.GetProperty(Name, NonPublic).GetValue(d))
        MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)     ' the first time; then Confirm Selection: continue
        MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())
        MainWindow.Answer(Of T)(Async Sub(d)
                                    Await MainWindow.Until(Function() d.Enabled AndAlso CType(Ctl(d, "cboCCode"), ComboBox).Items.Count > 1)
                                    Dim cboInputs = CType(Ctl(d, "cboInputs"), List(Of ComboBox))
                                    For i = 0 To Inputs.Length - 1
                                        If Inputs(i) Is Nothing Then cboInputs(i).SelectedIndex = 0 Else Pick(cboInputs(i), Inputs(i) & ChrW(160))
                                    Next
                                    Pick(Ctl(d, "cboPCodeOut"), PCodeOut & ChrW(160))
                                    Pick(Ctl(d, "cboCCode"), "CALC")
                                    Pick(Ctl(d, "cboTableName"), "(Current Table)")
                                    Setup?.Invoke(d)
                                    CType(Ctl(d, "btnPreview"), Button).PerformClick()
                                    Await MainWindow.Until(Function() CType(Ctl(d, "btnAppend"), Button).Enabled)
                                    MainWindow.AnswerMessage(DialogResult.OK)
                                    CType(Ctl(d, "btnAppend"), Button).PerformClick()
                                End Sub)
        MainWindow.Click(Item)
        Await MainWindow.Until(Function() Results($"PCode='{PCodeOut}'").Count > 0 AndAlso MainWindow.OpenForm(Of T)() Is Nothing)
    End Function

    ''' <summary>
    ''' Calculate > DO Saturation, Loads, WQI and LSI from the main window's menu on one day of concurrent values
    ''' (20 °C, DO 8, TP 2 mg/L, 100 cfs, pH 7) and one of a known water (pH 7.5, 25 °C, TDS 320, Ca hardness 150,
    ''' alkalinity 120): each previews the coincident values and appends its results, percent saturation
    ''' 8/9.092 = 87.99 %, 1078.8 lb/day, WQI 88 and 92 (the pH ratings), LSI −0.184.
    ''' </summary>
    <Fact>
    Public Sub CoincidentCalcs_FromTheCalcMenu_AppendTheirResults()
        MainWindow.Run("CalcCoinc", Async Function(f As frmMain)
                                        Await OpenDataAsync(f, ("ST1", "2020-05-01 08:00", "TEMP", 20), ("ST1", "2020-05-01 08:00", "DO", 8), ("ST1", "2020-05-01 08:00", "TP", 2),
                                                            ("ST1", "2020-05-01 08:00", "FLOW", 100), ("ST1", "2020-05-01 08:00", "PH", 7),
                                                            ("ST1", "2020-05-02 08:00", "PH", 7.5), ("ST1", "2020-05-02 08:00", "TEMP", 25), ("ST1", "2020-05-02 08:00", "TDS", 320),
                                                            ("ST1", "2020-05-02 08:00", "HARD", 150), ("ST1", "2020-05-02 08:00", "ALK", 120))
                                        Await CalcCoincidentAsync(Of frmCalcDO)(f, f.mnuCalcDO, "PSAT", Nothing, "TEMP", "DO", Nothing)
                                        Await CalcCoincidentAsync(Of frmCalcLoad)(f, f.mnuCalcLoad, "LOAD", Nothing, "TP", "FLOW")
                                        Await CalcCoincidentAsync(Of frmCalcWQI)(f, f.mnuCalcWQI, "WQI", Nothing, Nothing, Nothing, "PH")
                                        Await CalcCoincidentAsync(Of frmCalcLSI)(f, f.mnuCalcLSI, "LSI", Nothing, "PH", "TEMP", "TDS", "HARD", "ALK")
                                        Dim Day1 = #2020-05-01 08:00#, Day2 = #2020-05-02 08:00#
                                        Assert.Equal(87.99, Results("PCode='PSAT' AND CCode='CALC'").Single.Result, 2)
                                        Assert.Equal({(Day1, 1078.8)}, Results("PCode='LOAD' AND CCode='CALC'").ToArray)
                                        Assert.Equal({(Day1, 88.0), (Day2, 92.0)}, Results("PCode='WQI' AND CCode='CALC'").ToArray)
                                        Assert.Equal((Day2, -0.184), Results("PCode='LSI' AND CCode='CALC'").Select(Function(r) (r.Dt, Math.Round(r.Result, 3))).Single)
                                    End Function, 120)
    End Sub

    ''' <summary>
    ''' Calculate > TSI from the menu, Florida method: Next shows the coincident chlorophyll, TP and TN (10 µg/L,
    ''' 0.02 and 0.8 mg/L; TN:TP 40, so the TP index) and Finish appends (49.96 + 46.90) / 2 = 48.4; the day with
    ''' chlorophyll alone gives none.
    ''' </summary>
    <Fact>
    Public Sub TSI_FromTheCalcMenu_AppendsTheFloridaIndex()
        MainWindow.Run("CalcTSI", Async Function(f As frmMain)
                                      Await OpenDataAsync(f, ("ST1", "2020-05-01 08:00", "CHLA", 10), ("ST1", "2020-05-01 08:00", "TP", 0.02), ("ST1", "2020-05-01 08:00", "TN", 0.8),
                                                          ("ST1", "2020-05-02 08:00", "CHLA", 10))
                                      MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                      MainWindow.Answer(Of frmCalcTSI)(Async Sub(d)
                                                                           Await MainWindow.Until(Function() d.Enabled AndAlso d.cboCCode.Items.Count > 1)
                                                                           Pick(d.cboMethod, "Florida")
                                                                           Pick(d.cboChl, "CHLA" & ChrW(160))
                                                                           d.cboSecchi.SelectedIndex = 0
                                                                           Pick(d.cboTP, "TP" & ChrW(160))
                                                                           Pick(d.cboTN, "TN" & ChrW(160))
                                                                           Pick(d.cboTSI, "TSI" & ChrW(160))
                                                                           Pick(d.cboCCode, "CALC")
                                                                           Pick(d.cboTableName, "(Current Table)")
                                                                           d.btnNext.PerformClick()
                                                                           Await MainWindow.Until(Function() d.dgRecords.Rows.Count = 1)
                                                                           MainWindow.AnswerMessage(DialogResult.OK)
                                                                           d.btnNext.PerformClick()
                                                                       End Sub)
                                      MainWindow.Click(f.mnuCalcTSI)
                                      Await MainWindow.Until(Function() Results("PCode='TSI'").Count > 0 AndAlso MainWindow.OpenForm(Of frmCalcTSI)() Is Nothing)
                                      Assert.Equal({(#2020-05-01 08:00#, 48.4)}, Results("PCode='TSI' AND CCode='CALC'").ToArray)
                                  End Function)
    End Sub

    ''' <summary>TSI of total nitrogen takes mg/L: 1 mg/L gives the intercepts, 59.6 (method 2, Sigua et al.) and 56 (its nutrient term with chlorophyll, Secchi, TP and TN).</summary>
    <Fact>
    Public Sub TSI_OfTotalNitrogen_TakesMilligramsPerLitre()
        Using f As New frmCalcTSI(New Progress(Of clsProgress))
            f.cboMethod.SelectedIndex = 1
            Dim TSI = Function(Name As String, TN As Double) CDbl(GetType(frmCalcTSI).GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {TN}))
            Assert.Equal(59.6, TSI("TSI_TN", 1), 6)
            Assert.Equal(56.0, TSI("TSI_TN_B", 1), 6)
        End Using
    End Sub

    ''' <summary>Calculate > TSI from the menu, Carlson from chlorophyll, onto an earlier TSI value: Yes to deleting it, then Cancel at the append keeps it.</summary>
    <Fact>
    Public Sub TSI_DeleteThenCancelTheAppend_KeepsTheEarlierValue()
        MainWindow.Run("CalcTSIKeep", Async Function(f As frmMain)
                                          Await OpenDataAsync(f, ("ST1", "2020-05-01 08:00", "CHLA", 10), ("ST1", "2020-04-01 08:00", "TSI", 50))
                                          MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                          MainWindow.Answer(Of frmCalcTSI)(Async Sub(d)
                                                                               Await MainWindow.Until(Function() d.Enabled AndAlso d.cboCCode.Items.Count > 1)
                                                                               Pick(d.cboMethod, "Carlson")
                                                                               Pick(d.cboChl, "CHLA" & ChrW(160))
                                                                               d.cboSecchi.SelectedIndex = 0
                                                                               d.cboTP.SelectedIndex = 0
                                                                               Pick(d.cboTSI, "TSI" & ChrW(160))
                                                                               Pick(d.cboCCode, "<Null>")
                                                                               Pick(d.cboTableName, "(Current Table)")
                                                                               d.btnNext.PerformClick()
                                                                               Await MainWindow.Until(Function() d.dgRecords.Rows.Count = 1)
                                                                               MainWindow.AnswerMessage(DialogResult.Yes)      ' delete the 1 existing record?
                                                                               MainWindow.AnswerMessage(DialogResult.Cancel)   ' append 1 computed value?
                                                                               d.btnNext.PerformClick()
                                                                           End Sub)
                                          MainWindow.Click(f.mnuCalcTSI)
                                          Await MainWindow.Until(Function() MainWindow.Messages.Where(Function(m) m.StartsWith("MessageBox: Calculate Trophic State Index")).Count = 2 AndAlso MainWindow.OpenForm(Of frmCalcTSI)() Is Nothing)
                                          Assert.Equal({(#2020-04-01 08:00#, 50.0)}, Results("PCode='TSI'").ToArray)
                                      End Function)
    End Sub

    ''' <summary>
    ''' Calculate > New Data from the menu, one PCode: Calculate without an equation is warned of, and Cancel at the
    ''' replace/append question leaves it, both to be clicked again (the message check back on); with # * 1.8 + 32 and the CCode "&lt;Null&gt;", temperatures of 20 and 25 °C become 68 and 77 °F, replacing the
    ''' earlier record of that PCode with a null CCode.
    ''' </summary>
    <Fact>
    Public Sub NewData_FromTheCalcMenu_AfterTheNoEquationWarningAndCancel_ReplacesTheNullCCodeRecordsWithTheEquationOfEachValue()
        MainWindow.Run("CalcNew", Async Function(f As frmMain)
                                      Await OpenDataAsync(f, ("ST1", "2020-05-01 08:00", "TEMP", 20), ("ST1", "2020-05-02 08:00", "TEMP", 25), ("ST1", "2020-05-03 08:00", "Q7", 1))
                                      MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                      MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btnCancel", True)(0), Button).PerformClick())
                                      MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())   ' DELETE and REPLACE
                                      MainWindow.Answer(Of frmCalcNew)(Async Sub(d)
                                                                           Await MainWindow.Until(Function() d.Enabled AndAlso d.btnCalc.Enabled AndAlso d.cboCCodeOut.Items.Count > 1)
                                                                           d.cboCalcType.SelectedIndex = 0
                                                                           Pick(d.cboPCodeIn, "TEMP")
                                                                           Pick(d.cboPCodeOut, "Q7")
                                                                           Pick(d.cboCCodeOut, "<Null>")
                                                                           Pick(d.cboTableName, "(Current Table)")
                                                                           d.txtEquation.Text = ""
                                                                           d.btnCalc.PerformClick()
                                                                           Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("You must enter an equation!")) AndAlso d.btnCalc.Enabled AndAlso f.MessageTimerEnabled)
                                                                           d.txtEquation.Text = "# * 1.8 + 32"
                                                                           d.btnCalc.PerformClick()
                                                                           Await MainWindow.Until(Function() d.btnCalc.Enabled AndAlso f.MessageTimerEnabled)
                                                                           MainWindow.AnswerMessage(DialogResult.OK)
                                                                           d.btnCalc.PerformClick()
                                                                       End Sub)
                                      MainWindow.Click(f.mnuCalcNew)
                                      Await MainWindow.Until(Function() Results("PCode='Q7'").Count = 2 AndAlso MainWindow.OpenForm(Of frmCalcNew)() Is Nothing)
                                      Assert.Equal({(#2020-05-01 08:00#, 68.0), (#2020-05-02 08:00#, 77.0)}, Results("PCode='Q7' AND CCode IS NULL").ToArray)
                                  End Function)
    End Sub

    ''' <summary>Calculate > Synthetic Time Series from the menu with a standard deviation of 0 and the CCode "&lt;Null&gt;", for a Station ID created from the list's "(Create New)": every 6-hour value from 1 to 2 January 2020 (through the end day) is the mean, 5, with a null CCode.</summary>
    <Fact>
    Public Sub Synth_FromTheCalcMenu_AppendsTheSeriesAtEachTimeStep_WithANullCCode()
        MainWindow.Run("CalcSynth", Async Function(f As frmMain)
                                        Await OpenDataAsync(f, ("ST1", "2020-05-01 08:00", "DO", 7))
                                        MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                        MainWindow.Answer(Of frmCalcSynth)(Async Sub(d)
                                                                               Await MainWindow.Until(Function() d.cboCCodeOut.Items.Count > 1 AndAlso d.cboTableName.Items.Count > 0)
                                                                               MainWindow.AnswerInputBox("Create New Station ID", "ST9")
                                                                               Pick(d.cboStationID, "(Create New)")
                                                                               GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(d.cboStationID, {EventArgs.Empty})
                                                                               Await MainWindow.Until(Function() d.cboStationID.Text.StartsWith("ST9"))
                                                                               Pick(d.cboPCodeOut, "Q7")
                                                                               Pick(d.cboCCodeOut, "<Null>")
                                                                               Pick(d.cboTableName, "(Current Table)")
                                                                               d.txtMean.Text = "5" : d.txtStdDev.Text = "0" : d.txtLagOne.Text = "0.5" : d.txtTimeStep.Text = "6"
                                                                               d.dtStart.Value = #2020-01-01# : d.dtEnd.Value = #2020-01-02#
                                                                               MainWindow.AnswerMessage(DialogResult.OK)
                                                                               d.btnCalc.PerformClick()
                                                                           End Sub)
                                        MainWindow.Click(f.mnuCalcSynth)
                                        Await MainWindow.Until(Function() Results("PCode='Q7'").Count > 0 AndAlso MainWindow.OpenForm(Of frmCalcSynth)() Is Nothing)
                                        Assert.Equal(Enumerable.Range(0, 8).Select(Function(i) (#2020-01-01#.AddHours(6 * i), 5.0)).ToArray, Results("PCode='Q7' AND CCode IS NULL AND Station_ID='ST9'").ToArray)
                                    End Function)
    End Sub

    ''' <summary>
    ''' Calculate > Missing Data from the menu on flows of 2 and 8 three days apart (threshold 60 h, step 24 h,
    ''' average extrapolation over 24 h, 1-5 May): the gap is filled with 4 and 6, and the last value 8 is carried
    ''' through the end day (to midnight after it), all with QCode E.
    ''' </summary>
    <Fact>
    Public Sub Missing_FromTheCalcMenu_InterpolatesTheGapAndExtrapolatesToTheEnd()
        MainWindow.Run("CalcMissing", Async Function(f As frmMain)
                                          Await OpenDataAsync(f, ("ST1", "2020-05-01", "FLOW", 2), ("ST1", "2020-05-04", "FLOW", 8))
                                          Project.DB.ExecuteNonQuery("INSERT INTO QCodes (QCode, QCode_Name) VALUES ('E', 'Estimated')")
                                          MainWindow.AnswerMessage(DialogResult.OK)     ' examine the entire table?
                                          MainWindow.Answer(Of WRDB.Tasks.frmCalcMissing)(Async Sub(d)
                                                                                              Await MainWindow.Until(Function() d.btnCalc.Enabled AndAlso d.cboQCodeOut.Items.Count > 2)
                                                                                              Pick(d.cboQCodeOut, "E")
                                                                                              d.cboMethod.SelectedIndex = 0
                                                                                              d.txtThreshold.Text = "60" : d.txtTimestep.Text = "24" : d.txtExtrapBasis.Text = "24"
                                                                                              d.chkDelete.Checked = False
                                                                                              d.dtStart.Value = #2020-05-01# : d.dtEnd.Value = #2020-05-05#
                                                                                              MainWindow.AnswerMessage(DialogResult.OK)     ' add 4 records?
                                                                                              d.btnCalc.PerformClick()
                                                                                          End Sub)
                                          MainWindow.Click(f.mnuCalcMissing)
                                          Await MainWindow.Until(Function() Results("QCode='E'").Count > 0 AndAlso MainWindow.OpenForm(Of WRDB.Tasks.frmCalcMissing)() Is Nothing)
                                          Assert.Equal({(#2020-05-02#, 4.0), (#2020-05-03#, 6.0), (#2020-05-05#, 8.0), (#2020-05-06#, 8.0)}, Results("QCode='E' AND PCode='FLOW'").ToArray)
                                      End Function)
    End Sub

    ''' <summary>Calculate > BMWP builds its crosstab with SQL Server's PIVOT: on a SQLite project it says so and closes without adding records.</summary>
    <Fact>
    Public Sub BMWP_OnASQLiteProject_WarnsAndCloses()
        MainWindow.Run("CalcBMWP", Async Function(f As frmMain)
                                       Await OpenDataAsync(f, ("ST1", "2020-05-01 08:00", "DO", 7))
                                       MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                       MainWindow.Click(f.mnuCalcBMWP)
                                       Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("only work with SQL Server")) AndAlso MainWindow.OpenForm(Of frmCalcBMWP)() Is Nothing)
                                       Assert.Single(Results("1=1"))
                                   End Function)
    End Sub

End Class
