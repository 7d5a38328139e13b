Imports System.Threading
Imports System.Data.Common

Public Class clsCriteria
    Implements IDisposable

    ''' <summary>Contains the properties of RCodes that are relevant to the calculation of statistics for or the loading/storage of criteria</summary>
    Private Structure structRCode
        ''' <summary>The RCode abbreviation - used as Dictionary key when constructing dictRCodes</summary>
        Dim RCode As String

        ''' <summary>Indicates whether Data Detective will calculate and store statistics for data with the current RCode (current likely only relevant to AutoBDL)</summary>
        Dim Calc_Stats As Boolean

        ''' <summary>Indicates whether Data Detective considers this RCode to indicate that the result should be reported as a Non-Detect.  The Result will actually be set to the PCode Det_Limit times Detect_Mult</summary>
        Dim NonDetect_PCode As Boolean

        ''' <summary>Indicates whether Data Detective considers this RCode to indicate that the result should be reported as a Non-Detect.  The Result should be set to the indicated Numeric_Result times Detect_Mult (i.e. when the result is at or above the detection limit, but below a higher reporting limit)</summary>
        Dim NonDetect_Result As Boolean

        ''' <summary>Indicates a multiplier for the Result that is formatted as a numeric RCode.  Data Detective will set this to 0.5, 0.99, or 1 if the RCode is one of those it knows to apply to non-detects.  If the RCode is '>', Data Detective will interpret this as a 'Greater Than' reading and set the result to System.Double.MaxValue</summary>
        Dim Detect_Mult As Double

        ''' <summary>Initializes this structRCode based on a default RCode (Calc_Stats=true, the other booleans=false, Detect_Mult=0.5)</summary>
        Public Sub Initialize()
            ' Defaults for a blank or unknown RCode. The result counts toward statistics, and a
            ' missing result becomes half the detection limit.
            RCode = ""
            Calc_Stats = True
            NonDetect_PCode = False
            NonDetect_Result = False
            Detect_Mult = 0.5
        End Sub
    End Structure

    ''' <summary>A Dictionary object that provides the properties of RCodes that are relevant to the calculation of statistics for or the loading/storage of criteria.  The Dictionary key is the RCode abbreviation (string).  The value of each Dictionary entry is a structRCode structure object for the keyed RCode</summary>
    ''' <remarks>This object and its methods are maintained separately from clsProject, even though they access 'clsProject' to read and write to RCodes, so that no clsProject objects are held in memory from which criteria values are drawn</remarks>
    Private dictRCodes As Dictionary(Of String, structRCode)

    ''' <summary>A Dictionary object that provides the properties of any PCodes that have a Det_Limit value defined.  The Dictionary key is the PCode abbreviation (string).  The value of each Dictionary entry is the PCode's Det_Limit value.</summary>
    ''' <remarks>This object and its methods are maintained separately from clsProject, even though they access 'clsProject' to read and write to PCodes, so that no clsProject objects are held in memory from which criteria values are drawn</remarks>
    Private dictPCodes As Dictionary(Of String, Double)

    ''' <summary>The compiled criteria table, with one row per distinct combination of station, PCode and month list.  This table has the following columns:
    ''' Key (String, primary key) - Station_ID, PCode and Monthlist, separated by tabs
    ''' CritGroup (String) - The source or meaning of the criteria set
    ''' Station_ID (String) - The station to which the criteria apply (blank for the PCode defaults)
    ''' PCode (String) - The parameter to which the criteria apply
    ''' Monthlist (String) - Blank if the criteria do not vary by month; otherwise, a comma-delimited list of month numbers (i.e.., "6,7,8" indicates June, July, and August)
    ''' Priority (Double) - The priority of the criteria; the highest priority is used
    ''' MinCrit (Double) - The lower criteria bound
    ''' MaxCrit (Double) - The upper criteria bound
    ''' </summary>
    Private dtCriteria As DataTable = Nothing

    ''' <summary>Indicates whether blank (non-detect) chemistry results will be automatically set to the chemistry result matching the BDL (i.e., below detection limit) rcode</summary>
    Private AutoBDL As Boolean = False

    ''' <summary>Returns a MinCriteria and MaxCriteria value that applies to the argument data for a parameter at a given station on a given date</summary>
    ''' <param name="StationID">Station ID for which criteria are to be retrieved.</param>
    ''' <param name="PCode">The PCode with which the result being evaluated is associated</param>
    ''' <param name="DateTime">The date-time at which the result being evaluated occurred. The month is used to screen criteria that vary by month.</param>
    ''' <param name="RCode">The RCode for the result being evaluated - refines the criteria for AutoBDL and for use of BDL multipier.</param>
    ''' <param name="Result">The numeric result being evaluated; may be modified according to the RCode and detection limit.</param>
    ''' <param name="MinCriteria">Set to the lower bound of the criteria range that applies to the provided parameters, or double.MinValue if no such criteria could be identified</param>
    ''' <param name="MaxCriteria">Set to the upper bound of the criteria range that applies to the provided parameters, or double.MaxValue if no such criteria could be identified</param>
    ''' <param name="CriteriaGroup">Optional. Set to an indicator of the source or meaning or the criteria set used (e.g., "Standards 1998-2012", or "PCode Missing")</param>
    ''' <param name="IsNonDetect">Set to True if the Result indicates that the parameter was not detected at the laboratory reporting level (if an RCode was provided, this return value is also modified by the NonDetect_Pcode and NonDetect_Result columns of that RCode).</param>
    ''' <param name="IsCalcStats">Set to False if data flagged with the argument RCode should not be used for statistical calculations, True otherwise (there are some cases where an RCode should be stored, and its Result compared to criteria, but the Result should be excluded from statistical calculations).</param>
    ''' <param name="DetectionLimit">Optional. Set to the Det_Limit defined for the PCode, or to the Result when the RCode indicates a non-detect with a numeric result.</param>
    ''' <returns>True if any criteria were found for the provided parameters, False otherwise</returns>
    ''' <remarks>
    ''' When an RCode is returned, the error check for a nondetect result should be:
    ''' <code>
    ''' If Result=System.Double.MinValue Then 
    '''	   '--Result is not defined
    ''' ElseIf IsNonDetect then
    '''    '--Result is defined, but is a non-detect
    ''' ElseIf Result&gt;=MinCriteria Andalso Result&lt;=MaxCriteria Then
    '''    '--Result is defined, is detected, and is within the acceptable range
    ''' ElseIf Result&lt;MinCriteria then
    '''    '--Result is defined, is detected, but is below the acceptable range
    ''' Else 
    '''    '--Result is defined, is detected, but is above the acceptable range
    ''' End if
    ''' </code>
    ''' </remarks>
    Function TryGetCriteria(ByVal StationID As String, ByVal PCode As String, ByVal DateTime As Date, ByVal RCode As String, ByRef Result As Double, ByRef MinCriteria As Double, ByRef MaxCriteria As Double, Optional ByRef CriteriaGroup As String = "", Optional ByRef IsNonDetect As Boolean = False, Optional ByRef IsCalcStats As Boolean = True, Optional ByRef DetectionLimit As Double = System.Double.MinValue) As Boolean

        ' Set first so that every return path, including the early False returns, leaves
        ' open-ended limits rather than the caller's values.
        MinCriteria = System.Double.MinValue
        MaxCriteria = System.Double.MaxValue
        Dim PCodeRCode As structRCode = Nothing
        Dim tempDbl As Double = 0

        '--If the PCode is not defined, return a default no-criteria 'found' result
        If dictPCodes.TryGetValue(PCode, tempDbl) = False Then
            CriteriaGroup = "PCode Missing"
            If Result = System.Double.MinValue Then
                ' A missing result for an unknown PCode is reported as a zero non-detect.
                ' DetectionLimit keeps the caller's value on this path.
                Result = 0
                IsNonDetect = True
            Else
                ' The Nothing check is needed because Dictionary.TryGetValue throws on a null key.
                If Not RCode Is Nothing AndAlso dictRCodes.TryGetValue(RCode, PCodeRCode) Then
                    IsNonDetect = (PCodeRCode.NonDetect_PCode Or PCodeRCode.NonDetect_Result)
                Else
                    IsNonDetect = False
                End If
                IsCalcStats = True
            End If
            Return False
        Else

            DetectionLimit = tempDbl

            '--If there is no RCode, use a default no-altered-values RCode definition
            RCode = TestNull(RCode, "")
            ' A blank RCode skips the lookup, so an RCodes entry keyed by an empty string is never
            ' used. Unknown codes fall back to the same defaults.
            If RCode = "" OrElse Not dictRCodes.TryGetValue(RCode, PCodeRCode) Then
                ' Without this, an unknown RCode would keep the structure's default fields
                ' (Calc_Stats False, Detect_Mult 0). The result would then be excluded from
                ' statistics.
                PCodeRCode.Initialize()
            End If

            ' Cleared so the caller's value is not returned when no criteria row matches.
            CriteriaGroup = ""

            '--If this is a blank-data (i.e., zero or nodatavalue) result, and we're supposed to treat them as detection limit results, and have no alternate RCode,
            '--then treat the result as a non-detect
            If AutoBDL AndAlso RCode = "" AndAlso Result <> System.Double.MinValue AndAlso Result < DetectionLimit Then
                ' Under AutoBDL, a blank-RCode result below the detection limit is only flagged.
                ' Result is left as reported and is still compared with criteria.
                IsCalcStats = True
                IsNonDetect = True
            ElseIf PCodeRCode.Calc_Stats Then
                '--Note that all detected results will have RCodes that have Calc_Stats set to True
                IsCalcStats = True

                '--If there is no result value (no result at all),
                If Result = System.Double.MinValue Then
                    ' A missing result becomes a fraction of the PCode's detection limit. Example:
                    ' Det_Limit 2 and the default Detect_Mult 0.5 give 1, while a Det_Limit of 0
                    ' gives 0.
                    Result = DetectionLimit * PCodeRCode.Detect_Mult
                ElseIf PCodeRCode.NonDetect_PCode AndAlso DetectionLimit > 0 Then
                    ' This branch needs a detection limit above 0. With a Det_Limit of 0 the
                    ' reported Result is kept unless NonDetect_Result applies. Example: Det_Limit
                    ' 0.02 and Detect_Mult 0.5 give Result 0.01.
                    Result = DetectionLimit * PCodeRCode.Detect_Mult             'Limit pcodes normally have a detection limit identified, 
                ElseIf PCodeRCode.NonDetect_Result Then                          'limit codes have a known numerical result value, times a known multiplier. 
                    ' The reported value is taken as the reporting limit before scaling. Example:
                    ' Result 10 with Detect_Mult 0.5 returns DetectionLimit 10 and Result 5.
                    DetectionLimit = Result                                      '--Set the ByRef DetectionLimit to equal the numerical result value.
                    Result = Result * PCodeRCode.Detect_Mult
                ElseIf RCode = ">" Then
                    Result = System.Double.MaxValue                              '--Dirty trick to evaluate as if the result is very large. 
                End If

                IsNonDetect = (PCodeRCode.NonDetect_PCode Or PCodeRCode.NonDetect_Result)

            Else
                '--Data with this RCode should not be used for statistical calculations
                IsCalcStats = False
                ' Returns before any criteria lookup, so the limits stay at Double.MinValue and
                ' Double.MaxValue and Result is unchanged.
                Return False
            End If

            '--If IsCalcStats=True, retrieve criteria
            If IsCalcStats Then
                '--If there are multiple rows with different priorities and matching station, pcode, and month, use the criteria with the highest priority
                Dim rowList() As DataRow = dtCriteria.Select(String.Format("Station_ID='{0}' AND PCode='{1}'", StationID.Replace("'", "''"), PCode.Replace("'", "''")))
                Dim HiPriority As Double = System.Double.MinValue
                If rowList Is Nothing Then Return False
                For Each thisRow As DataRow In rowList
                    ' A null Priority ranks as Double.MinValue, the lowest, but still passes the
                    ' first comparison.
                    Dim rowPriority As Double = TestNull(thisRow("Priority"), System.Double.MinValue)
                    ' Ties pass with >=, so among rows of equal priority the one Select returns
                    ' last sets the limits.
                    If rowPriority >= HiPriority Then

                        '--If the month list is blank, then these criteria apply year-round
                        If (TestNull(thisRow("MonthList"), "") = "") Then
                            HiPriority = rowPriority
                            MinCriteria = thisRow("MinCrit")
                            MaxCriteria = thisRow("MaxCrit")
                            CriteriaGroup = thisRow("CritGroup")
                        Else
                            '--Screen for timeframe for data
                            For Each MonthNum As String In CStr(thisRow("MonthList")).Split(",")
                                ' IsNumeric and Val both accept surrounding spaces, so "6, 7, 8"
                                ' matches June, July and August. Non-numeric entries are skipped.
                                If IsNumeric(MonthNum) AndAlso DateTime.Month = Val(MonthNum) Then
                                    HiPriority = rowPriority
                                    MinCriteria = thisRow("MinCrit")
                                    MaxCriteria = thisRow("MaxCrit")
                                    CriteriaGroup = thisRow("CritGroup")
                                End If
                            Next
                        End If
                    End If
                Next
                ' True whenever the PCode is known and statistics apply, even if no row matched.
                ' The limits then remain open-ended.
                Return True
            Else
                Return False
            End If
        End If
    End Function


#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If Not dtCriteria Is Nothing Then dtCriteria.Dispose()
            End If
        End If
        ' Set even when disposing is False, so repeated calls do nothing.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

    Public Sub New()
    End Sub

    ''' <param name="Project">A clsProject object for the project whose PCodes, RCodes, Stations and Criteria tables are used.</param>
    Public Shared Async Function CreateAsync(ByVal Project As clsProject, ByVal TableName As String, Optional RegGroup As String = "", Optional ct As CancellationToken = Nothing) As Task(Of clsCriteria)
        ' The constructor cannot await, so the dictionaries and criteria table are loaded here.
        ' TryGetCriteria depends on all three.
        Dim newObj As New clsCriteria
        Await newObj.NewAsync(Project, TableName, RegGroup, ct)
        Return newObj
    End Function

    ''' <param name="Project">A clsProject object for the project whose PCodes, RCodes, Stations and Criteria tables are used.</param>
    Private Async Function NewAsync(ByVal Project As clsProject, ByVal TableName As String, Optional RegGroup As String = "", Optional ct As CancellationToken = Nothing) As Task(Of Boolean)
        '--Retrieve the region group from the project settings if none was provided
        If RegGroup = "" Or RegGroup = "(None)" Then
            ' "(None)", whether passed in or stored in the settings, means no region group.
            Dim ProjSetts As New clsProjectSettings(Project)
            RegGroup = ProjSetts.GetKey(enumKey.CriteriaRegGroup, "")
            ' An empty RegGroup matches only Criteria rows whose RegGroup is empty or null.
            If RegGroup = "(None)" Then RegGroup = ""
        End If

        ' This connection is closed once both dictionaries are loaded; CompiledCriteriaAsync opens
        ' its own.
        Using cn = Project.DB.CreateConnection
            '--Load RCodes Dictionary
            Await cn.OpenAsync()
            dictRCodes = New Dictionary(Of String, structRCode)
            ' Without an RCodes table every RCode falls back to the Initialize defaults.
            If Await Project.DB.TableExistsAsync("RCodes") Then
                Using rdr = Await Project.DB.ExecuteReaderAsync(String.Format("SELECT RCodes.RCode, RCodes.Calc_Stats, RCodes.NonDetect_PCode, RCodes.NonDetect_Result, RCodes.Detect_Mult FROM {0} RCodes", Project.FullTableName(clsProject.enumTableTypes.RCodes)), cn)
                    While rdr IsNot Nothing AndAlso Await rdr.ReadAsync(ct)
                        ct.ThrowIfCancellationRequested()
                        Dim RCodeDef As New structRCode
                        With RCodeDef
                            .RCode = TestNull(rdr.GetValue(0), "")
                            ' A listed RCode with a null Calc_Stats is excluded from statistics.
                            ' An RCode absent from the table gets Calc_Stats True through
                            ' Initialize.
                            .Calc_Stats = TestNull(rdr.GetValue(1), False)
                            .NonDetect_PCode = TestNull(rdr.GetValue(2), False)
                            .NonDetect_Result = TestNull(rdr.GetValue(3), False)
                            ' Same 0.5 default as Initialize.
                            .Detect_Mult = TestNull(rdr.GetValue(4), 0.5)
                        End With
                        ' Add throws if the RCodes table lists the same code twice. Keys compare
                        ' case-sensitively.
                        dictRCodes.Add(RCodeDef.RCode, RCodeDef)
                    End While
                End Using
            End If

            '--Load PCodes Dictionary
            dictPCodes = New Dictionary(Of String, Double)
            ' Without a PCodes table every TryGetCriteria call takes the "PCode Missing" path.
            If Await Project.DB.TableExistsAsync("PCodes") Then
                Using rdr = Await Project.DB.ExecuteReaderAsync(String.Format("SELECT PCodes.PCode, PCodes.Det_Limit FROM {0} PCodes", Project.FullTableName(clsProject.enumTableTypes.PCodes)), cn)
                    While rdr IsNot Nothing AndAlso Await rdr.ReadAsync(ct)
                        ct.ThrowIfCancellationRequested()
                        Dim RCode As String = TestNull(rdr.GetValue(0), "")
                        Dim Det_Limit As Double = TestNull(rdr.GetValue(1), System.Double.MinValue)
                        ' Rows with a null PCode are skipped. A null Det_Limit is stored as 0, so
                        ' TryGetCriteria treats that PCode as having no usable detection limit.
                        ' Add throws if the PCodes table lists the same PCode twice.
                        If Not IsDBNull(rdr.GetValue(0)) Then dictPCodes.Add(rdr.GetString(0), TestNull(rdr.GetValue(1), 0.0))
                    End While
                End Using
            End If
        End Using

        '--Add criteria for all parameters to each stations' row in dtCriteria
        dtCriteria = Await CompiledCriteriaAsync(Project, TableName, RegGroup, ct)

        '--Add AutoBDL logic field
        AutoBDL = Project.AutoBDL
        Return True
    End Function

    ''' <param name="Project">A clsProject object for the project whose PCodes, Stations and Criteria tables are used.</param>
    Private Async Function CompiledCriteriaAsync(ByVal Project As clsProject, ByVal TableName As String, ByVal RegGroup As String, Optional ct As CancellationToken = Nothing) As Task(Of DataTable)
        Dim dtCriteria As New DataTable
        ' Note: Concatenation of nullable values could break the key. Therefore the concatenations below use TestNull(...) to change DBNull.Value to an empty string (which is effectively the same result for concatenation purposes).
        '--Add fields to the table. 
        With dtCriteria
            .Columns.Add("Key", GetType(String))
            .Columns.Add("CritGroup", GetType(String))
            .Columns.Add("Station_ID", GetType(String))
            .Columns.Add("PCode", GetType(String))
            .Columns.Add("Monthlist", GetType(String))
            .Columns.Add("Priority", GetType(Double))
            .Columns.Add("MinCrit", GetType(Double))
            .Columns.Add("MaxCrit", GetType(Double))
            ' The primary key makes Rows.Find work and makes Rows.Add throw on a duplicate key, so
            ' every Add below is preceded by a Find.
            .PrimaryKey = New DataColumn() {.Columns("Key")}
        End With

        '--If the PCodes table or the data table does not exist, return the empty datatable
        If Project Is Nothing OrElse Not Await Project.DB.TableViewExistsAsync({"PCodes", TableName}) Then Return dtCriteria

        Using cn = Project.DB.CreateConnection
            Await cn.OpenAsync()
            '--Add the default criteria for all PCodes
            Using rdr = Await Project.DB.ExecuteReaderAsync(String.Format("SELECT PCodes.PCode, PCodes.Min_Criteria, PCodes.Max_Criteria FROM {0} PCodes", Project.FullTableName(clsProject.enumTableTypes.PCodes)), cn)
                While rdr IsNot Nothing AndAlso Await rdr.ReadAsync(ct)
                    ct.ThrowIfCancellationRequested()
                    Dim RCode As String = "", PCode As String = TestNull(rdr.GetValue(0), ""), Location As String = ""
                    ' RCode here holds the station, left blank, as is the month list. Example key
                    ' for PCode "TP": vbTab & "TP" & vbTab.
                    Dim Key As String = RCode & vbTab & PCode & vbTab & Location
                    If dtCriteria.Rows.Find(Key) Is Nothing Then
                        ' Priority -1 keeps these defaults below any Criteria row, whose null
                        ' Priority becomes 0.
                        dtCriteria.Rows.Add(Key, "PCode", RCode, PCode, Location, -1, TestNull(rdr.GetValue(1), System.Double.MinValue), TestNull(rdr.GetValue(2), System.Double.MaxValue))
                    End If
                End While
            End Using

            '--Next, add the station and PCode combinations found in the data table
            Using rdr = Await Project.DB.ExecuteReaderAsync(String.Format("SELECT DISTINCT Dta.Station_ID, Dta.PCode, PCodes.Min_Criteria, PCodes.Max_Criteria FROM {0} Dta 
LEFT OUTER JOIN {1} PCodes ON Dta.PCode=PCodes.PCode", Project.FullTableName(TableName), Project.FullTableName(clsProject.enumTableTypes.PCodes)), cn)
                ct.ThrowIfCancellationRequested()
                While rdr IsNot Nothing AndAlso Await rdr.ReadAsync(ct)
                    ct.ThrowIfCancellationRequested()
                    Dim RCode As String = TestNull(rdr.GetValue(0), ""), PCode As String = TestNull(rdr.GetValue(1), ""), Location As String = ""
                    Dim Key As String = RCode & vbTab & PCode & vbTab & Location
                    If dtCriteria.Rows.Find(Key) Is Nothing Then
                        ' The outer join keeps PCodes absent from the PCodes table; their null
                        ' limits become Double.MinValue and Double.MaxValue.
                        dtCriteria.Rows.Add(Key, "PCode", RCode, PCode, Location, -1, TestNull(rdr.GetValue(2), System.Double.MinValue), TestNull(rdr.GetValue(3), System.Double.MaxValue))
                    End If
                End While
            End Using

            '--If there are no criteria defined, do not add any other records
            If Not Await Project.DB.TableExistsAsync("Criteria") OrElse Await Project.DB.GetRecordCountAsync("Criteria") = 0 Then Return dtCriteria

            '--Add the other (higher priority) criteria
            For Each region As String In "Station_ID,Station_Type,HUC,Branch_ID,Reach_ID,Agency,Remarks,Other,WaterBodyType,Basin_Name,County_Name,EcoRegion,PlanRegion".Split(",")

                ' The comma join is an inner join, so a criterion reaches only stations whose
                ' value in the region column equals its own, and only PCodes present in the data
                ' table. Rows with a null RegGroup apply under any group.
                Using rdr = Await Project.DB.ExecuteReaderAsync(String.Format("Select DISTINCT 
    Dta.Station_ID, 
    Crit.PCode, 
    Crit.Month_list, 
    Crit.CritGroup, 
    Crit.Priority, 
    Crit.Min_Criteria, 
    Crit.Max_Criteria 
FROM 
    {0} Dta, 
    {1} Crit, 
    {2} Stations 
WHERE 
    Dta.PCode=Crit.PCode 
    AND Stations.{3}=Crit.{4} 
    AND Dta.Station_ID=Stations.Station_ID 
    AND (Crit.RegGroup='{5}' OR Crit.RegGroup IS NULL)", Project.FullTableName(TableName), Project.FullTableName(clsProject.enumTableTypes.Criteria), Project.FullTableName(clsProject.enumTableTypes.Stations), region, region, RegGroup.Replace("'", "''")), cn)

                    '--Add the criteria to the object
                    While rdr IsNot Nothing AndAlso rdr.Read
                        Dim Station_ID As String = TestNull(rdr.GetValue(0), "")
                        Dim PCode As String = TestNull(rdr.GetValue(1), "")
                        Dim MonthList As String = TestNull(rdr.GetValue(2), "")
                        Dim CriteriaGroup As String = TestNull(rdr.GetValue(3), "")
                        ' A null Priority becomes 0, still above the -1 defaults.
                        Dim Priority As Double = TestNull(rdr.GetValue(4), 0)
                        Dim Key As String = Station_ID & vbTab & PCode & vbTab & MonthList

                        '--If we have already added this station/pcode/monthlist combination, check priority rank for the newly retrieved record
                        Dim thisRow As DataRow = dtCriteria.Rows.Find(Key)
                        If thisRow Is Nothing Then
                            dtCriteria.Rows.Add(Key, CriteriaGroup, Station_ID, PCode, MonthList, Priority, TestNull(rdr.GetValue(5), System.Double.MinValue), TestNull(rdr.GetValue(6), System.Double.MaxValue))
                        ElseIf Priority > thisRow("Priority") Then
                            ' Remove then Add replaces the row, since the key column cannot hold
                            ' two rows.
                            dtCriteria.Rows.Remove(thisRow)
                            dtCriteria.Rows.Add(Key, CriteriaGroup, Station_ID, PCode, MonthList, Priority, TestNull(rdr.GetValue(5), System.Double.MinValue), TestNull(rdr.GetValue(6), System.Double.MaxValue))
                        End If
                    End While
                End Using
            Next

        End Using
        Return dtCriteria
    End Function

End Class
