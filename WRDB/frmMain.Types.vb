' Builds the summary-and-exceedance output table for a group of stations from the working data,
' and provides small helpers used by frmMain. SumCharDataCompiler.Compile loops over the group
' values in StatsTable and loads the matching joined results into ResultsTable. It flags each
' result against the loaded criteria and then writes one totals row per parameter code, one row
' per station, and optionally one row per exceedance into OutTable. The compiler's public fields
' are its shared state and must all be set before Compile runs. SnoozeProgressReporter reports
' whole minutes of waiting through its Progress sink.
Imports WRDB.Data

Partial Public Class frmMain
    Inherits Form

    Partial Friend NotInheritable Class RowIntegerReader
        ''' <summary>
        ''' Must be set before GetInteger is called; the reader holds a single row and reads any
        ''' column from it by name.
        ''' </summary>
        Public Row As DataRow

        Friend Function GetInteger(k As String) As Integer
            ' Convert.ToInt32 rounds non-integers to the nearest even value, so 2.5 gives 2 and
            ' 3.5 gives 4; a DBNull value throws InvalidCastException.
            Return Convert.ToInt32(Row(k))
        End Function
    End Class

    ''' <summary>
    ''' Works the other way round from RowIntegerReader: the column is fixed and the row varies per
    ''' call.
    ''' </summary>
    Friend NotInheritable Class ColumnIntegerReader
        Public ColumnName As String

        ''' <summary>
        ''' This is the only constructor, so passing Nothing is how an empty reader is made;
        ''' ColumnName then stays Nothing until it is assigned.
        ''' </summary>
        Public Sub New(other As ColumnIntegerReader)
            If other IsNot Nothing Then
                ColumnName = other.ColumnName
            End If
        End Sub

        Friend Function GetInteger(r As DataRow) As Integer
            Return Convert.ToInt32(r(ColumnName))
        End Function
    End Class

    ''' <summary>
    ''' Caller sets the fields, then calls Compile once; ResultsTable and OutTable are filled in
    ''' place and Iteration keeps counting up from its starting value.
    ''' </summary>
    Friend NotInheritable Class SumCharDataCompiler
        Public StatsTable As DataTable
        Public ShowProgBars As Boolean
        Public Progress As IProgress(Of clsProgress)
        Public Iteration As Integer
        Public ResultsTable As DataTable
        Public SumField As String
        Public Token As Threading.CancellationToken
        Public Criteria As clsCriteria
        Public OutTable As DataTable
        Public ShowExceedances As Boolean
        Public MainForm As frmMain

        ''' <summary>
        ''' Copies every field except MainForm, so a copy must have MainForm set before Compile,
        ''' which calls CalcCritStats on it.
        ''' </summary>
        Public Sub New(other As SumCharDataCompiler)
            If other IsNot Nothing Then
                StatsTable = other.StatsTable
                ShowProgBars = other.ShowProgBars
                Progress = other.Progress
                Iteration = other.Iteration
                ResultsTable = other.ResultsTable
                SumField = other.SumField
                Token = other.Token
                Criteria = other.Criteria
                OutTable = other.OutTable
                ShowExceedances = other.ShowExceedances
            End If
        End Sub

        Friend Function Compile() As Boolean
            For Each dr As DataRow In StatsTable.Rows

                ' Each StatsTable row supplies one group value from its SumFld column; a null is
                ' passed "" as its fallback.
                Dim sid As String = Data.modCommon.TestNull(dr("SumFld"), "")


                ' The overall progress bar is driven by Iteration against the StatsTable row
                ' count, and only when ShowProgBars is set.
                If ShowProgBars Then Progress.Report(New clsProgress(String.Format("Compiling data for {0};", sid), Iteration, StatsTable.Rows.Count - 1, True))
                Iteration += 1

                ' With no SumField the query has no group filter and returns every joined row with
                ' an empty SumFld, so each StatsTable row reloads the same full data set.
                If Not String.IsNullOrEmpty(SumField) Then
                    Project.DB.CreateDataTable(ResultsTable, String.Format("SELECT  
    Stations.{0} as SumFld
    ,Dta.Station_ID as Station_ID
    ,Station_Name
    ,Date_Time
    ,Dta.PCode as PCode
    ,Dta.LEW_Pct as LEW_Pct
    ,Dta.Depth_M as Depth_M
    ,Dta.LCode as LCode
    ,Dta.RCode as RCode
    ,Dta.Result as Result
    ,Det_Limit
    ,{1} as Units
    ,Sig_Figs
FROM 
    {2} Dta, 
    {3} Stations, 
    {4} PCodes 
WHERE 
    Dta.Station_ID=Stations.Station_ID 
    AND Dta.PCode=PCodes.PCode 
    AND Stations.{5}='{6}'
ORDER BY 
    Dta.PCode, Dta.Station_ID, Dta.Date_Time, Dta.Depth_M", SumField, Project.SQLResultUnits(), Project.FullTableName(clsProject.enumTableTypes.Working),
                                                    Project.FullTableName(clsProject.enumTableTypes.Stations), Project.FullTableName(clsProject.enumTableTypes.PCodes), SumField, sid.Replace("'", "''")))
                Else
                    ' Same join and column list as the grouped query, but ResultsTable holds all
                    ' stations rather than one group.
                    Project.DB.CreateDataTable(ResultsTable, String.Format("SELECT  
    '' as SumFld
    ,Dta.Station_ID as Station_ID
    ,Station_Name
    ,Dta.Date_Time as Date_Time
    ,Dta.PCode as PCode
    ,Dta.LEW_Pct as LEW_Pct
    ,Dta.Depth_M as Depth_M
    ,Dta.LCode as LCode
    ,Dta.RCode as RCode
    ,Dta.Result as Result
    ,Det_Limit
    ,{0} as Units
    ,Sig_Figs
FROM 
    {1} Dta, 
    {2} Stations, 
    {3} PCodes 
WHERE 
    Dta.Station_ID=Stations.Station_ID 
    AND Dta.PCode=PCodes.PCode 
ORDER BY 
    Dta.PCode, Dta.Station_ID, Dta.Date_Time, Dta.Depth_M", Project.SQLResultUnits(), Project.FullTableName(clsProject.enumTableTypes.Working),
                                                        Project.FullTableName(clsProject.enumTableTypes.Stations), Project.FullTableName(clsProject.enumTableTypes.PCodes)))
                End If

                'Add a column to give exceedance flag
                ResultsTable.Columns.Add("IsExceedance", GetType(Integer))
                ' CritGroup is only written for exceeding rows, while MinCrit and MaxCrit are
                ' written for every row that has criteria.
                ResultsTable.Columns.Add("CritGroup", GetType(String))
                ResultsTable.Columns.Add("MinCrit", GetType(Double))
                ResultsTable.Columns.Add("MaxCrit", GetType(Double))

                'We need to screen the data based on criteria if its not screened already
                Dim ir As Integer = 0

                'Screen by criteria, if we have it
                For Each r As DataRow In ResultsTable.Rows
                    Token.ThrowIfCancellationRequested()
                    ' This per-row report is not guarded by ShowProgBars, so Progress must be set
                    ' even when progress bars are off.
                    Progress.Report(New clsProgress("Computing statistics", ir, ResultsTable.Rows.Count - 1, True))


                    Dim iStaID As String = r("Station_ID")
                    Dim sPCode As String = r("PCode")
                    Dim smeth As String = Data.modCommon.TestNull(r("RCode"), "")
                    Dim slev As String = Data.modCommon.TestNull(r("LCode"), "")
                    Dim dLEW As Double = Data.modCommon.TestNull(r("LEW_Pct"), Double.MinValue)
                    Dim dDepth As Double = Data.modCommon.TestNull(r("Depth_M"), Double.MinValue)
                    Dim dtDate As Date = Data.modCommon.TestNull(r("Date_Time"), Date.MinValue)
                    Dim dResult As Double = Data.modCommon.TestNull(r("Result"), Double.MinValue)
                    Dim dDetLimit As Double = Data.modCommon.TestNull(r("Det_Limit"), Double.MinValue)
                    Dim sRCode As String = ""
                    Dim bHasCriteria As Boolean = False
                    Dim dCritMin As Double
                    Dim dCritMax As Double
                    Dim bExceedEqual As Boolean = False
                    Dim dCritValue As Double = Double.MinValue

                    ' The criteria lookup uses station, parameter code, date, RCode and result;
                    ' the limits and criteria group come back in the ByRef variables passed here.
                    If Criteria.TryGetCriteria(iStaID, sPCode, dtDate, smeth, dResult,
                                         dCritMin, dCritMax, sRCode, bExceedEqual, bHasCriteria, dCritValue) Then
                        'Then test if we have exceedances based on loaded criteria
                        If (dResult < dCritMin) Or (dResult > dCritMax) Then
                            'Set exceedance flag and level
                            r("IsExceedance") = 1
                            ' Example: a result of 12 with limits 0 and 10 gives IsExceedance 1,
                            ' and a missing lower limit comes back as Double.MinValue, so the
                            ' lower test can never trip.
                            r("CritGroup") = sRCode
                        Else
                            r("IsExceedance") = 0
                        End If

                        'Set Critical Values
                        r("MinCrit") = IIf(dCritMin = Double.MinValue, DBNull.Value, dCritMin)
                        ' Limits left at Double.MinValue or Double.MaxValue mean "no limit" and
                        ' are stored as DBNull rather than as extreme numbers.
                        r("MaxCrit") = IIf(dCritMax = Double.MaxValue, DBNull.Value, dCritMax)
                    ElseIf Not bHasCriteria Then
                        ' When no criteria apply, the result is replaced by Double.MinValue before
                        ' it is written back; when criteria exist but the lookup fails, the result
                        ' is kept as read.
                        dResult = Double.MinValue
                    End If

                    'Set the cleaned result
                    r("Result") = dResult

                    ir += 1
                Next

                ' Distinct parameter codes present in this group's results drive the summary loop
                ' below.
                Dim drPCodes As DataTable = ResultsTable.DefaultView.ToTable(True, New String() {"PCode"})

                Dim iP As Integer = 0
                For Each dr_p As DataRow In drPCodes.Rows
                    Dim sPCode As String = dr_p("PCode")
                    ' The RowFilter narrows DefaultView so the station list built from it holds
                    ' only stations measured for this code; ResultsTable.Select ignores the view,
                    ' so each Select below repeats the PCode condition.
                    ResultsTable.DefaultView.RowFilter = String.Format("PCode='{0}'", sPCode.Replace("'", "''"))

                    Token.ThrowIfCancellationRequested()
                    Progress.Report(New clsProgress(String.Format("Summarizing for PCode={0}", sPCode), iP, drPCodes.Rows.Count - 1, True))

                    Dim [iN] As Integer = 0
                    Dim iNe As Integer = 0
                    Dim dAvg As Double = 0
                    Dim dCritMin As Double = 0
                    Dim dCritMax As Double = 0
                    Dim dStd As Double = 0
                    ' The variables are filled in the order count, exceedance count, criteria min,
                    ' criteria max, standard deviation, mean, and OutTable receives them as count,
                    ' exceedances, mean, min, max, deviation.
                    MainForm.CalcCritStats(ResultsTable.Select(String.Format("PCode='{0}'", sPCode.Replace("'", "''"))), [iN], iNe, dCritMin, dCritMax, dStd, dAvg)

                    'Create the totals row for station
                    OutTable.Rows.Add(sid, sPCode, "(Totals)", "Totals for parameter", [iN], iNe, dAvg, dCritMin, dCritMax, dStd)

                    'Get the Stations for the criteria
                    Dim drSta As DataTable = ResultsTable.DefaultView.ToTable(True, New String() {"Station_ID", "Station_Name"})

                    'Loop through results to calculate values
                    For Each dr_s As DataRow In drSta.Rows

                        ' Cancellation is checked at every station and every exceedance row, so a
                        ' long group stops promptly with OperationCanceledException.
                        Token.ThrowIfCancellationRequested()

                        'Vars to hold data when loading from datareader
                        Dim iStaID As String = dr_s("Station_ID")
                        ' Station rows leave the group and code columns DBNull, so only the totals
                        ' row above carries them.
                        Dim sStaName As String = Data.modCommon.TestNull(dr_s("Station_Name"), "")
                        Dim iNs As Integer = 0
                        Dim iNes As Integer = 0
                        Dim dMeans As Double = 0
                        Dim dCrits As Double = 0
                        Dim dStds As Double = 0
                        Dim dMeds As Double = 0

                        'Calc Station Stats
                        MainForm.CalcCritStats(ResultsTable.Select(String.Format("Station_ID='{0}' AND PCode='{1}'", iStaID.Replace("'", "''"), sPCode.Replace("'", "''"))), iNs, iNes, dCrits, dMeds, dStds, dMeans)

                        'If we have data then put it in
                        If iNs > 0 Then OutTable.Rows.Add(DBNull.Value, DBNull.Value, iStaID, sStaName, iNs, iNes, dMeans, dCrits, dMeds, dStds)

                        'Add Exceedances to table if requested
                        If ShowExceedances Then

                            ' Exceedance rows come straight from the flags set in the screening
                            ' loop, restricted to this station and parameter code.
                            For Each dr_e As DataRow In ResultsTable.Select(String.Format("IsExceedance = 1 AND Station_ID='{0}' AND PCode='{1}'", iStaID.Replace("'", "''"), sPCode.Replace("'", "''")))

                                Token.ThrowIfCancellationRequested()
                                Dim sRC As String = Data.modCommon.TestNull(dr_e("RCode"), "")
                                Dim sFig As String = Data.modCommon.TestNull(dr_e("Sig_Figs"), "")
                                ' N3, three decimals with group separators, is used when Sig_Figs
                                ' is missing or not numeric.
                                Dim strF As String = "N3"

                                If IsNumeric(sFig) Then
                                    If CType(sFig, Double) < 0 Then
                                        ' A negative Sig_Figs selects scientific notation, for
                                        ' example -2 gives "E2", so 1234.5 shows as 1.23E+003.
                                        strF = "E" & CType((-CType(sFig, Double)), String)
                                    Else
                                        ' Example: Sig_Figs 2 gives "N2", so 1234.5 shows as
                                        ' 1,234.50 in a culture that uses commas.
                                        strF = "N" & sFig
                                    End If
                                End If

                                ' The RCode prefix and formatted value are joined into one text
                                ' cell, so an RCode of "<" and a result of 0.5 with N2 gives
                                ' "<0.50".
                                If Not IsDBNull(dr_e("Result")) Then sRC &= CType(dr_e("result"), Double).ToString(strF)

                                ' The ten leading DBNulls leave the summary columns blank, so each
                                ' exceedance lines up under its station row with the detail in the
                                ' later columns.
                                OutTable.Rows.Add(DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, dr_e("Date_Time"), dr_e("LEW_Pct"), dr_e("Depth_M"), dr_e("LCode"), sRC, dr_e("Units"),
                                                 dr_e("CritGroup"), dr_e("MinCrit"), dr_e("MaxCrit"))
                            Next
                        End If

                    Next

                    iP += 1
                Next

            Next

            ' Compile only ends by returning True; cancellation and query failures leave it as
            ' exceptions.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Lets a wait of several minutes be shown to the user one minute at a time.
    ''' </summary>
    Friend NotInheritable Class SnoozeProgressReporter
        ''' <summary>
        ''' Receives the count of minutes waited so far, starting at 1.
        ''' </summary>
        Public Progress As IProgress(Of Integer)

        Public Sub New(other As SnoozeProgressReporter)
            If other IsNot Nothing Then
                Progress = other.Progress
            End If
        End Sub

        ''' <summary>
        ''' One report is sent after each minute of waiting, and nothing is reported when
        ''' MessageSnoozeMinutes is below 1.
        ''' </summary>
        Friend Sub ReportMinutes()
            ' Thread.Sleep blocks the calling thread for the whole wait; with MessageSnoozeMinutes
            ' of 3 this reports 1, 2 and 3 over three minutes.
            For iP As Integer = 1 To MessageSnoozeMinutes
                Threading.Thread.Sleep(TimeSpan.FromMinutes(1))
                Progress.Report(iP)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Report kinds: the Sum members group results, the Sort members order them, the Screen members
    ''' filter them, and the ACP members are a separate family.
    ''' </summary>
    Friend Enum enumReportType
        SumStaPCode
        SumPCodeSta
        SumCCodePCodeSta
        SumSta
        SumPCode
        SumCCode
        SumCCodeRCode
        SumCCodePCode
        SumStats
        SumExcursions
        SumCompStats
        SumDepth
        SortSta
        SortPCode
        SortCCode
        SortDate
        ScreenLab
        ScreenCrit
        ScreenOutliers
        SavedReport
        ACP_Ion
        ACP_SCondCl
        ACP_All
        ACP_IonSeq
        ACP_IonSeqPct
        ACP_Progress
    End Enum

    ''' <summary>
    ''' Kinds of saved item; Select and Import are bracketed because they are Visual Basic keywords.
    ''' </summary>
    Friend Enum enumSavedItems
        [Select]
        [Import]
        Report_SQL
        Report_RB
        Report_Py
        Graph
        Map
        View
        Export
        Macro
    End Enum

    ''' <summary>
    ''' Actions that can be taken on a saved item.
    ''' </summary>
    Friend Enum enumSavedAction
        AI
        Create
        Edit
        Delete
        Execute
    End Enum

    Friend Enum enumPythonInteraction
        enumPythonConsole
        enumPythonWindow
        enumPythonStatic
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so the default zero value of this enum matches no named member.
    ''' </summary>
    Friend Enum enumProgressType
        Task = 1
        Overall = 2
    End Enum

    ''' <summary>
    ''' None is 0, so an unset variable of this type reads as None.
    ''' </summary>
    Private Enum enumAverages
        None = 0
        Raw = 1
        Stations = 2
        Summary = 3
    End Enum

    ''' <summary>
    ''' Raw is 0, so an unset variable of this type reads as Raw.
    ''' </summary>
    Private Enum enumPercentiles
        Raw = 0
        Mean = 1
        Median = 2
        GeoMean = 3
    End Enum
End Class
