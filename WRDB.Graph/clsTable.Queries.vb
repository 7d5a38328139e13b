' Reads plotted series and their pick lists (stations, PCodes, dates) out of a table that may be a
' database table, a BMD or BMD2 model file, a WRDB.Data reader or calibration data. clsTable keeps
' the source kind in _TableType, and each public query branches on it. Database kinds build
' parameterized SQL through InList and QueryAsync, which share one Values list so the p0, p1, …
' markers match the parameters by position. GetResultsAsync resets the NumNonCalc, NumNonDetect
' and NumExceed counters and then counts through GetResult. modTable holds a shared cache of
' per-table lists keyed by table name, and Dispose drops that table's entry.
Imports System.Collections.Concurrent
Imports System.Data.Common
Imports System.Threading
Imports WRDB.Data

''' <summary>Station, PCode and date lists of one table, cached by table name.</summary>
Friend Class clsSeriesLists
    Friend Branches As New List(Of String)
End Class

''' <summary>
''' Shared helpers and the per-table list cache used by clsTable.
''' </summary>
Friend Module modTable
    ''' <summary>
    ''' Keyed by table name and shared across threads; clsTable.Dispose removes the entry for its
    ''' own TableName.
    ''' </summary>
    Friend dictSeriesLists As New ConcurrentDictionary(Of String, clsSeriesLists)

    ''' <summary>Model variables that describe segments rather than water quality (not offered as PCodes).</summary>
    Friend Function IsReservedField(Name As String) As Boolean
        ' The name is trimmed and upper-cased before the test, so " river mile " matches "RIVER
        ' MILE".
        Dim n As String = Name.Trim.ToUpper
        Return n = "BRANCH" OrElse n = "BRANCHNAME" OrElse n = "RIVERMILE" OrElse n = "RIVER MILE" OrElse n = "I" OrElse n = "J" OrElse n = "K"
    End Function

    ''' <summary>
    ''' The file as given when it exists, else the same file name in BaseDir\RelativePath or in
    ''' BaseDir (so .graph files keep working when moved with their data); "" when not found.
    ''' </summary>
    Friend Function FindFile(FileName As String, BaseDir As String, RelativePath As String) As String
        ' An existing path as given is returned unchanged. A path found by the fallback search is
        ' returned as a full path.
        If IO.File.Exists(FileName) OrElse IO.Directory.Exists(FileName) Then Return FileName
        ' Backslashes become the platform separator so that a Windows path saved in the file still
        ' yields its file name elsewhere. For example, FileName "C:\Data\a.bmd" gives "a.bmd".
        Dim name As String = IO.Path.GetFileName(FileName.Replace("\", IO.Path.DirectorySeparatorChar))
        If BaseDir <> "" Then
            ' With BaseDir "/proj" and RelativePath "sub", this tries "/proj/sub/a.bmd" first and
            ' then "/proj/a.bmd". The first one that exists wins.
            For Each f As String In {IO.Path.Combine(BaseDir, RelativePath.Replace("\", IO.Path.DirectorySeparatorChar), name), IO.Path.Combine(BaseDir, name)}
                If IO.File.Exists(f) OrElse IO.Directory.Exists(f) Then Return IO.Path.GetFullPath(f)
            Next
        End If
        ' An empty string means "not found". This also happens when BaseDir is empty, because no
        ' fallback search is made then.
        Return ""
    End Function
End Module

Partial Public Class clsTable

    ''' <summary>
    ''' Source kinds. The alias members share values with real members, so a Select Case on Folder
    ''' or WRDBData also matches them.
    ''' </summary>
    Public Enum enumTableType
        WRDB4
        WRDB5
        WRDB6
        BMD
        BMD2
        WRDBData
        DatabaseFile
        Folder
        Calibration
        External
        Database
        ''' <summary>
        ''' Foxpro, xbase and Text files all count as Folder tables, and IsDBTable treats these as
        ''' read through the database connection.
        ''' </summary>
        Foxpro = Folder
        xbase = Folder
        Text = Folder
        ''' <summary>
        ''' Single and Daily are the same value as WRDBData, so they take the WRDB.Data reader path
        ''' in GetResultsAsync.
        ''' </summary>
        [Single] = WRDBData
        Daily = WRDBData
    End Enum

    ''' <summary>
    ''' Position names for the two-entry BMDFieldName, BMD2FieldName and BMDFieldIndex arrays set in
    ''' the constructor.
    ''' </summary>
    Public Enum enumBMDField
        BranchNum
        RiverMile
    End Enum

    Public Structure structStationSupport
        Public StationID As String
        Public Name As String
        Public BranchID As String
        Public RiverMile As Double
    End Structure

    ''' <summary>
    ''' PCode details. When MinCriteria and MaxCriteria are both 0, GetResult counts no exceedance
    ''' for that PCode.
    ''' </summary>
    Public Structure structPCodeSupport
        Public Name As String
        Public Units As String
        Public DetectionLimit As Double
        Public MinCriteria As Double
        Public MaxCriteria As Double
    End Structure

    Public Sub New()
        StationSupport = New Dictionary(Of String, structStationSupport)
        PCodeSupport = New Dictionary(Of String, structPCodeSupport)
        _BranchName = New List(Of String)
        ' BMD and BMD2 spell the branch and river-mile field names differently. Each array has one
        ' entry per enumBMDField member.
        BMDFieldName = {"Branch", "River Mile"}
        BMD2FieldName = {"BRANCH", "RIVERMILE"}
        ' -1 means the field's column index has not been found.
        BMDFieldIndex = {-1, -1}
    End Sub

    Public Sub New(GroupFileName As String, ExpertMode As Boolean)
        ' Runs the parameterless constructor first, so the support dictionaries and field arrays
        ' exist before the group file settings are stored.
        Me.New()
        _GroupFileName = GroupFileName
        _ExpertMode = ExpertMode
    End Sub

    Public ReadOnly Property TableType As enumTableType
        Get
            Return _TableType
        End Get
    End Property

    Public Property TableName As String
        Get
            ' Never returns Nothing, so callers such as Dispose and the SQL builders can use
            ' TableName without a null check.
            Return If(_TableName Is Nothing, "", CStr(_TableName))
        End Get
        Set(value As String)
            _TableName = value
        End Set
    End Property

    Public ReadOnly Property DataSource As String
        Get
            Return _DataSource
        End Get
    End Property

    Public Property TableFile As String
        Get
            Return _TableFile
        End Get
        Set(value As String)
            _TableFile = value
        End Set
    End Property

    Public ReadOnly Property ProjectName As String
        Get
            Return If(_ProjectName, "")
        End Get
    End Property

    Public ReadOnly Property WRDBProject As clsProject
        Get
            Return _WRDBProject
        End Get
    End Property

    Friend ReadOnly Property dsBMD As clsBMD
        Get
            Return _dsBMD
        End Get
    End Property

    Friend ReadOnly Property dsBMD2 As BMD2Net.clsBMD2
        Get
            Return _dsBMD2
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' Database kinds show "Project: Table". Calibration tables get their own prefix. File
        ' kinds show the file path when one is set, else the table name.
        Select Case _TableType
            Case enumTableType.WRDB4, enumTableType.WRDB5, enumTableType.WRDB6, enumTableType.Database
                Return $"{_ProjectName}: {TableName}"
            Case enumTableType.Calibration
                Return $"Calibration: {TableName}"
            Case Else
                Return If(String.IsNullOrEmpty(_TableFile), TableName, _TableFile)
        End Select
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A second Dispose call returns at once.
        If disposedValue Then Return
        ' Errors while closing the model files are swallowed so that the cache entry is still
        ' removed and the disposed flag is still set.
        Try
            _dsBMD?.Close()
            _dsBMD2?.Close()
        Catch
        End Try
        Dim removed As clsSeriesLists = Nothing
        dictSeriesLists.TryRemove(TableName, removed)
        disposedValue = True
    End Sub

    ''' <summary>True for tables read through a database connection.</summary>
    Private ReadOnly Property IsDBTable As Boolean
        Get
            ' Needs an open project connection as well as a database-backed kind. External tables
            ' created without a working connection therefore report False.
            Return _WRDBProject IsNot Nothing AndAlso _WRDBProject.DB IsNot Nothing AndAlso
                (_TableType = enumTableType.WRDB4 OrElse _TableType = enumTableType.WRDB5 OrElse _TableType = enumTableType.WRDB6 OrElse
                 _TableType = enumTableType.Database OrElse _TableType = enumTableType.DatabaseFile OrElse _TableType = enumTableType.Folder OrElse _TableType = enumTableType.External)
        End Get
    End Property

#Region "Queries"

    ''' <summary>Runs Sql with the given parameter values (named p0, p1, ... in the order given) and returns its rows.</summary>
    Private Async Function QueryAsync(Sql As String, Values As List(Of Object), ct As CancellationToken) As Task(Of DataTable)
        ' Each call opens and closes its own connection. The cancellation token is honoured while
        ' opening and while executing.
        Dim db As clsDB = _WRDBProject.DB
        Dim dt As New DataTable
        Using conn As DbConnection = db.CreateConnection
            Await conn.OpenAsync(ct)
            Using cmd As DbCommand = db.CreateCommand(Sql, conn)
                For i As Integer = 0 To Values.Count - 1
                    Dim v As Object = Values(i)
                    ' Parameter names are p0, p1, … by position in Values, matching the markers
                    ' that InList and the GetResultsAsync comparisons built from Values.Count. Any
                    ' leading @, : or ? that ParameterName puts on the marker is trimmed for the
                    ' parameter's own name, and the parameter type comes from the value's runtime
                    ' type.
                    Dim p As DbParameter = db.Parameter(cmd, db.ParameterName($"p{i}").TrimStart("@"c, ":"c, "?"c), v.GetType)
                    p.Value = v
                    ' The parameter is added only if the command's collection does not already
                    ' hold it, so it is never listed twice.
                    If Not cmd.Parameters.Contains(p) Then cmd.Parameters.Add(p)
                Next
                Using rdr As DbDataReader = Await cmd.ExecuteReaderAsync(ct)
                    ' DataTable.Load takes its column names and types from the reader, so callers
                    ' index rows by the selected column names.
                    dt.Load(rdr)
                End Using
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>"Field IN (p, p, ...)" for the ";"-separated Items, adding their values to Values.</summary>
    Private Function InList(Field As String, Items As IEnumerable(Of String), Values As List(Of Object)) As String
        ' Each marker uses the current Values.Count before its value is appended, so indices keep
        ' counting across several InList calls. For example, two stations become p0,p1 and the
        ' next list starts at p2.
        Dim marks As New List(Of String)
        For Each s As String In Items
            marks.Add(_WRDBProject.DB.ParameterName($"p{Values.Count}"))
            Values.Add(s)
        Next
        Return $"{Field} IN ({String.Join(",", marks)})"
    End Function

    Private Shared Function SplitIDs(s As String) As List(Of String)
        If String.IsNullOrEmpty(s) Then Return New List(Of String)
        ' Pieces are trimmed and empty ones dropped, so "A; B;;C " gives A, B and C, and an empty
        ' input gives an empty list.
        Return s.Split(";"c).Select(Function(x) x.Trim).Where(Function(x) x <> "").ToList
    End Function

    ''' <summary>
    ''' Checks one stored result: a null result does not count (NumNonCalc); a result code starting
    ''' with "&lt;" or "ND" is a non-detect (NumNonDetect); a value outside the PCode's criteria is
    ''' an exceedance (NumExceed). Returns True and the value in Value when it can be plotted.
    ''' </summary>
    Friend Function GetResult(StationID As String, PCode As String, DateTime As Date, RCode As Object, Result As Object, ByRef Value As Double) As Boolean
        ' Null or non-numeric results are counted and skipped; they are never plotted.
        If Result Is Nothing OrElse IsDBNull(Result) OrElse Not IsNumeric(Result) Then
            NumNonCalc += 1
            Return False
        End If
        Value = CDbl(Result)
        Dim rc As String = If(RCode Is Nothing OrElse IsDBNull(RCode), "", CStr(RCode).Trim.ToUpper)
        ' A non-detect is counted but still returned as plottable with its stored value.
        If rc.StartsWith("<") OrElse rc.StartsWith("ND") Then NumNonDetect += 1
        If PCodeSupport IsNot Nothing AndAlso PCodeSupport.ContainsKey(PCode) Then
            With PCodeSupport(PCode)
                ' The range test applies only when at least one bound is non-zero. For example,
                ' with Min 0 and Max 10, a value of 12 counts as an exceedance, and so does a
                ' value of -1.
                If (.MinCriteria <> 0 OrElse .MaxCriteria <> 0) AndAlso (Value < .MinCriteria OrElse Value > .MaxCriteria) Then NumExceed += 1
            End With
        End If
        Return True
    End Function

    ''' <summary>
    ''' Results of StationID and PCode (each may list several, separated by ";") as rows of
    ''' Date_Time, Result, Depth_M and LEW_Pct sorted by time. A MinDate/MaxDate at or before
    ''' 1/1/1000 (or Date.Min/MaxValue) sets no date limit; depth and width limits at
    ''' Double.MinValue/MaxValue set none; empty or Nothing code lists set none. The counts of
    ''' non-calculable, non-detect and exceeding results are reset and recounted.
    ''' </summary>
    Public Async Function GetResultsAsync(StationID As String, PCode As String, MinDate As Date, MaxDate As Date, MinDepth As Double, MaxDepth As Double, MinWidth As Double, MaxWidth As Double,
                                          lstCCodes As List(Of String), lstLCodes As List(Of String), lstSCodes As List(Of String), lstQCodes As List(Of String), ct As CancellationToken) As Task(Of DataTable)
        ' Only the database path calls GetResult, so for BMD, BMD2, data-file and calibration
        ' tables the three counters stay at zero after this reset.
        NumNonCalc = 0 : NumNonDetect = 0 : NumExceed = 0
        Dim dt As New DataTable
        dt.Columns.Add("Date_Time", GetType(Date))
        dt.Columns.Add("Result", GetType(Double))
        dt.Columns.Add("Depth_M", GetType(Double))
        dt.Columns.Add("LEW_Pct", GetType(Double))
        ' Dates at or before 1/1/1000 turn the limit off. This covers Date.MinValue, which
        ' GetDateRange returns when it has no range.
        Dim useMin As Boolean = MinDate > #1/1/1000#
        Dim useMax As Boolean = MaxDate > #1/1/1000# AndAlso MaxDate < Date.MaxValue
        Dim stations As List(Of String) = SplitIDs(StationID)
        Dim pcodes As List(Of String) = SplitIDs(PCode)
        ' With no PCode there is nothing to select. Stations may be empty, which means all
        ' stations in the database path.
        If pcodes.Count = 0 Then Return dt

        If _TableType = enumTableType.Calibration Then
            For Each st In stations
                For Each pc In pcodes
                    ' Calibration rows carry only time and value, so depth and width are DBNull.
                    ' Date, depth and width limits are not applied here.
                    Dim c As DataTable = Await Calibration.GetData(st, pc, clsCalibration.enumDataType.Simulated, ct)
                    For Each r As DataRow In c.Rows
                        dt.Rows.Add(r(0), r(1), DBNull.Value, DBNull.Value)
                    Next
                Next
            Next
        ElseIf _TableType = enumTableType.BMD Then
            With _dsBMD
                ' Unless the file is held open between calls, it is reopened here and closed again
                ' after the loop.
                If Not KeepFileOpen Then .Reopen("GetResultsAsync")
                Dim times() As Date = .Times
                For Each st In stations
                    Dim seg As Integer = -1
                    For i As Integer = 0 To .NumSegments - 1
                        ' Segments are matched by exact name. A station with no matching segment,
                        ' or a PCode with no variable index, adds no rows.
                        If .SegmentName(i) = st Then seg = i : Exit For
                    Next
                    For Each pc In pcodes
                        Dim vi As Integer = .VarIndex(pc)
                        If seg = -1 OrElse vi = -1 Then Continue For
                        For t As Integer = 0 To times.Length - 1
                            ct.ThrowIfCancellationRequested()
                            If (useMin AndAlso times(t) < MinDate) OrElse (useMax AndAlso times(t) > MaxDate) Then Continue For
                            Dim v As Single = .Conc(vi, seg, t)
                            ' NaN concentrations are treated as missing and skipped.
                            If Not Single.IsNaN(v) Then dt.Rows.Add(times(t), CDbl(v), DBNull.Value, DBNull.Value)
                        Next
                    Next
                Next
                If Not KeepFileOpen Then .Close()
            End With
        ElseIf _TableType = enumTableType.BMD2 Then
            With _dsBMD2
                If Not KeepFileOpen Then .Reopen()
                ' The BMD2 path reads one time slice per step and takes every chosen segment and
                ' variable from it, instead of reading one series at a time.
                Dim times() As Date = .Moments.ToArray
                Dim segs As New List(Of Integer), vars As New List(Of Integer)
                For i As Integer = 0 To .NumSegments - 1
                    ' Segment names are trimmed before the match, unlike the BMD path.
                    If stations.Contains(.SegmentName(i).Trim) Then segs.Add(i)
                Next
                For Each pc In pcodes
                    If .VariableIndex(pc) <> -1 Then vars.Add(.VariableIndex(pc))
                Next
                If segs.Count > 0 AndAlso vars.Count > 0 Then
                    For t As Integer = 0 To times.Length - 1
                        ct.ThrowIfCancellationRequested()
                        If (useMin AndAlso times(t) < MinDate) OrElse (useMax AndAlso times(t) > MaxDate) Then Continue For
                        Dim d(,) As Single = .DataAtTime(t)
                        For Each s In segs
                            For Each v In vars
                                ' The slice is indexed as (variable, segment).
                                If Not Single.IsNaN(d(v, s)) Then dt.Rows.Add(times(t), CDbl(d(v, s)), DBNull.Value, DBNull.Value)
                            Next
                        Next
                    Next
                End If
                If Not KeepFileOpen Then .Close()
            End With
        ElseIf _TableType = enumTableType.WRDBData Then
            ' Data files (WRDB.Data readers): the reader's own time series where it has one (DSS),
            ' else its records, a column named after the PCode or PCode/Result columns.
            With _dsData
                ' Without a Station_ID column, every record is taken for each station. Without a
                ' Date_Time column, only the reader's own series can give rows.
                Dim iSta As Integer = .FieldIndex("Station_ID"), iDate As Integer = .FieldIndex("Date_Time")
                For Each st In stations
                    For Each pc In pcodes
                        ' Assumes the reader's own series has the date in column 0 and the value
                        ' in column 1. Rows with a null value are dropped.
                        Dim own As DataTable = .GetDataTable(st, pc)
                        If own IsNot Nothing AndAlso own.Rows.Count > 0 Then
                            For Each r As DataRow In own.Rows
                                Dim d As Date = CDate(r(0))
                                If (useMin AndAlso d < MinDate) OrElse (useMax AndAlso d > MaxDate) OrElse IsDBNull(r(1)) Then Continue For
                                dt.Rows.Add(d, CDbl(r(1)), DBNull.Value, DBNull.Value)
                            Next
                            Continue For
                        End If
                        Dim iVal As Integer = .FieldIndex(pc), iPCode As Integer = -1
                        ' The value column is chosen in order: a column named after the PCode,
                        ' else the Result column filtered by the PCode column.
                        If iVal = -1 AndAlso .ContainsFieldName("PCode") AndAlso .ContainsFieldName("Result") Then iPCode = .FieldIndex("PCode") : iVal = .FieldIndex("Result")
                        If iVal = -1 OrElse iDate = -1 Then Continue For
                        ' Rewinding before and after the scan leaves the reader at its start for
                        ' the next station and PCode pair and for other callers.
                        .Rewind()
                        Do While .Read()
                            ct.ThrowIfCancellationRequested()
                            If iSta <> -1 AndAlso Not String.Equals(.Items(iSta), st, StringComparison.OrdinalIgnoreCase) Then Continue Do
                            If iPCode <> -1 AndAlso Not String.Equals(.Items(iPCode), pc, StringComparison.OrdinalIgnoreCase) Then Continue Do
                            Dim d As Date, v As Double
                            ' Records whose date or value does not parse are skipped rather than
                            ' failing the query.
                            If Not ParseDateTime(.Items(iDate), d) OrElse Not Double.TryParse(.Items(iVal), v) Then Continue Do
                            If (useMin AndAlso d < MinDate) OrElse (useMax AndAlso d > MaxDate) Then Continue Do
                            dt.Rows.Add(d, v, DBNull.Value, DBNull.Value)
                        Loop
                        .Rewind()
                    Next
                Next
            End With
        ElseIf IsDBTable Then
            Dim db As clsDB = _WRDBProject.DB
            Dim values As New List(Of Object)
            Dim where As New List(Of String)
            If stations.Count > 0 Then where.Add(InList("Station_ID", stations, values))
            where.Add(InList("PCode", pcodes, values))
            ' Each comparison adds a marker numbered from the current Values.Count and then its
            ' value. For example, with stations A and B and PCode X, they take p0 to p2, so
            ' MinDate becomes p3.
            Dim cmp = Sub(field As String, op As String, v As Object)
                          where.Add($"{field}{op}{db.ParameterName($"p{values.Count}")}")
                          values.Add(v)
                      End Sub
            If useMin Then cmp("Date_Time", ">=", MinDate)
            If useMax Then cmp("Date_Time", "<=", MaxDate)
            ' MinValue and MaxValue of Double mean no depth or width limit, so only real limits
            ' add SQL conditions.
            If MinDepth > Double.MinValue Then cmp("Depth_M", ">=", MinDepth)
            If MaxDepth < Double.MaxValue Then cmp("Depth_M", "<=", MaxDepth)
            If MinWidth > Double.MinValue Then cmp("LEW_Pct", ">=", MinWidth)
            If MaxWidth < Double.MaxValue Then cmp("LEW_Pct", "<=", MaxWidth)
            For Each item In {("CCode", lstCCodes), ("LCode", lstLCodes), ("SCode", lstSCodes), ("QCode", lstQCodes)}
                ' Empty or Nothing code lists add no condition. A non-empty list restricts results
                ' to those codes.
                If item.Item2 IsNot Nothing AndAlso item.Item2.Count > 0 Then where.Add(InList(item.Item1, item.Item2, values))
            Next
            ' WRDB5 and WRDB6 tables are named through the project's full table name; other
            ' database kinds use the bare name.
            Dim tbl As String = If(_TableType = enumTableType.WRDB6 OrElse _TableType = enumTableType.WRDB5, _WRDBProject.FullTableName(TableName), TableName)
            Dim sql As String = $"SELECT Station_ID,PCode,Date_Time,RCode,Result,Depth_M,LEW_Pct FROM {tbl} WHERE {String.Join(" AND ", where)} ORDER BY Date_Time"
            Dim rows As DataTable = Await QueryAsync(sql, values, ct)
            For Each r As DataRow In rows.Rows
                ct.ThrowIfCancellationRequested()
                Dim v As Double
                If GetResult(CStr(r("Station_ID")), CStr(r("PCode")), CDate(r("Date_Time")), r("RCode"), r("Result"), v) Then
                    ' Depth and width are copied as stored, including DBNull.
                    dt.Rows.Add(CDate(r("Date_Time")), v, r("Depth_M"), r("LEW_Pct"))
                End If
            Next
        End If
        ' The other paths add rows station by station. For example, stations A and B with times t1
        ' and t2 arrive as A t1, A t2, B t1, B t2, and after this sort they become t1, t1, t2, t2.
        ' ToTable returns a new sorted table.
        dt.DefaultView.Sort = "Date_Time"
        Return dt.DefaultView.ToTable
    End Function

    ''' <summary>Distinct values of Field in this table (optionally where Where holds), sorted.</summary>
    Private Async Function DistinctAsync(Field As String, WhereField As String, WhereItems As List(Of String), ct As CancellationToken) As Task(Of List(Of String))
        Dim values As New List(Of Object)
        ' Same table-name rule as GetResultsAsync. With no WhereItems, WhereField is not used and
        ' no WHERE is added.
        Dim tbl As String = If(_TableType = enumTableType.WRDB6 OrElse _TableType = enumTableType.WRDB5, _WRDBProject.FullTableName(TableName), TableName)
        Dim sql As String = $"SELECT DISTINCT {Field} FROM {tbl}"
        If WhereItems IsNot Nothing AndAlso WhereItems.Count > 0 Then sql &= " WHERE " & InList(WhereField, WhereItems, values)
        sql &= $" ORDER BY {Field}"
        Dim lst As New List(Of String)
        For Each r As DataRow In (Await QueryAsync(sql, values, ct)).Rows
            ' Nulls are skipped, and dates are returned in MyDateTimeFormat so they match the
            ' strings GetDateList gives.
            If Not IsDBNull(r(0)) Then lst.Add(If(TypeOf r(0) Is Date, CDate(r(0)).ToString(MyDateTimeFormat), CStr(r(0))))
        Next
        Return lst
    End Function

    ''' <summary>Station IDs of the table on Branch ("" or "All Branches" for all).</summary>
    Public Async Function GetStationList(Branch As String) As Task(Of List(Of String))
        ' "All Branches" is treated as no filter, the same as an empty string.
        Dim all As Boolean = Branch = "" OrElse Branch = "All Branches"
        Dim lst As List(Of String)
        If IsDBTable Then
            lst = Await DistinctAsync("Station_ID", "", Nothing, CancellationToken.None)
        ElseIf _TableType = enumTableType.Calibration Then
            lst = New List(Of String)
            For Each b In Calibration.dictBranches
                ' Calibration stations are already filtered by branch key here, so this path
                ' returns without the StationSupport filter below.
                If all OrElse b.Key = Branch Then lst.AddRange(b.Value.dictStations.Keys)
            Next
            Return lst
        Else
            lst = StationSupport.Keys.ToList
        End If
        If all Then Return lst
        ' A branch given as "ID" followed by DashSeparator and a name is cut down to its ID before
        ' comparing with BranchID.
        Dim br As String = SplitString(Branch)
        ' Stations without a StationSupport record are dropped when a branch is chosen.
        Return lst.Where(Function(s) StationSupport.ContainsKey(s) AndAlso StationSupport(s).BranchID = br).ToList
    End Function

    Private Shared Function SplitString(s As String) As String
        ' Returns the text before the first DashSeparator, or the whole string when none is
        ' present.
        Dim i As Integer = s.IndexOf(DashSeparator)
        Return If(i = -1, s, s.Substring(0, i))
    End Function

    ''' <summary>Station IDs with their names ("ID - Name").</summary>
    Public Async Function GetStationListFormatted(Branch As String) As Task(Of List(Of String))
        ' The name is appended only when the station has a non-empty name, so entries stay bare
        ' IDs otherwise.
        Return (Await GetStationList(Branch)).Select(Function(s) If(StationSupport.ContainsKey(s) AndAlso StationSupport(s).Name <> "", s & DashSeparator & StationSupport(s).Name, s)).ToList
    End Function

    ''' <summary>PCodes with data at Station ("" for all stations).</summary>
    Public Async Function GetPCodeList(Station As String, ct As CancellationToken) As Task(Of List(Of String))
        Dim stations As List(Of String) = SplitIDs(Station)
        ' Database tables ask the database for distinct PCodes. An empty station list means no
        ' WHERE clause, so all PCodes are returned.
        If IsDBTable Then Return Await DistinctAsync("PCode", "Station_ID", stations, ct)
        Dim dt As DataTable = Await GetPCodeTable(stations)
        ' When GetPCodeTable gives no table, every PCode known from the support records is
        ' offered.
        If dt Is Nothing Then Return PCodeSupport.Keys.ToList
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).Distinct.ToList
    End Function

    ''' <summary>PCodes with data at any of the Stations, with their names ("PCode - Name").</summary>
    Public Async Function GetPCodeListFormatted(Stations() As String, ct As CancellationToken) As Task(Of List(Of String))
        ' The stations are joined with ";" so that GetPCodeList's SplitIDs can separate them
        ' again.
        Dim lst As List(Of String) = Await GetPCodeList(String.Join(";", Stations), ct)
        Return lst.Select(Function(p) If(PCodeSupport.ContainsKey(p) AndAlso Not String.IsNullOrWhiteSpace(PCodeSupport(p).Name), p & DashSeparator & PCodeSupport(p).Name.Trim, p)).ToList
    End Function

    ''' <summary>Dates with data for the station(s) (a String or String()) and PCode ("" for any).</summary>
    Public Async Function GetDateList(Stations As Object, PCode As String) As Task(Of List(Of String))
        ' Accepts either an array or one ";"-separated string.
        Dim st As List(Of String) = If(TypeOf Stations Is String(), CType(Stations, String()).ToList, SplitIDs(CStr(Stations)))
        ' Model files return every stored time, whatever the station or PCode.
        If _TableType = enumTableType.BMD Then Return _dsBMD.Times.Select(Function(d) d.ToString(MyDateTimeFormat)).ToList
        If _TableType = enumTableType.BMD2 Then Return _dsBMD2.Moments.Select(Function(d) d.ToString(MyDateTimeFormat)).ToList
        ' Other non-database kinds offer no date list.
        If Not IsDBTable Then Return New List(Of String)
        Dim values As New List(Of Object)
        Dim where As New List(Of String)
        If st.Count > 0 Then where.Add(InList("Station_ID", st, values))
        If PCode <> "" Then where.Add(InList("PCode", SplitIDs(PCode), values))
        Dim tbl As String = If(_TableType = enumTableType.WRDB6 OrElse _TableType = enumTableType.WRDB5, _WRDBProject.FullTableName(TableName), TableName)
        Dim sql As String = $"SELECT DISTINCT Date_Time FROM {tbl}{If(where.Count = 0, "", " WHERE " & String.Join(" AND ", where))} ORDER BY Date_Time"
        Return (Await QueryAsync(sql, values, CancellationToken.None)).Rows.Cast(Of DataRow).Where(Function(r) Not IsDBNull(r(0))).Select(Function(r) CDate(r(0)).ToString(MyDateTimeFormat)).ToList
    End Function

    ''' <summary>First and last date of the table.</summary>
    Public Async Function GetDateRange() As Task(Of (DateMin As Date, DateMax As Date))
        ' The first and last stored times are taken as the range, which assumes they are in order.
        If _TableType = enumTableType.BMD Then Return (_dsBMD.Times.First, _dsBMD.Times.Last)
        If _TableType = enumTableType.BMD2 Then Return (_dsBMD2.Moments.First, _dsBMD2.Moments.Last)
        ' The full Date range stands for "no known range". GetResultsAsync reads both ends as no
        ' limit.
        If Not IsDBTable Then Return (Date.MinValue, Date.MaxValue)
        Dim tbl As String = If(_TableType = enumTableType.WRDB6 OrElse _TableType = enumTableType.WRDB5, _WRDBProject.FullTableName(TableName), TableName)
        Dim dt As DataTable = Await QueryAsync($"SELECT MIN(Date_Time),MAX(Date_Time) FROM {tbl}", New List(Of Object), CancellationToken.None)
        ' An empty table gives null MIN and MAX values, and that is reported the same way as no
        ' range.
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return (Date.MinValue, Date.MaxValue)
        Return (CDate(dt.Rows(0)(0)), CDate(dt.Rows(0)(1)))
    End Function

    ''' <summary>Station_ID, Station_Name, Branch_ID and River_Mile of the table's stations on Branch.</summary>
    Public Async Function GetStationTable(Branch As String) As Task(Of DataTable)
        Dim dt As New DataTable
        dt.Columns.Add("Station_ID", GetType(String))
        dt.Columns.Add("Station_Name", GetType(String))
        dt.Columns.Add("Branch_ID", GetType(String))
        dt.Columns.Add("River_Mile", GetType(Double))
        For Each s As String In Await GetStationList(Branch)
            If StationSupport.ContainsKey(s) Then
                With StationSupport(s)
                    ' Stations missing from StationSupport still get a row, with empty name and
                    ' branch.
                    dt.Rows.Add(s, .Name, .BranchID, If(Double.IsNaN(.RiverMile), CObj(DBNull.Value), .RiverMile))
                End With
            Else
                dt.Rows.Add(s, "", "", DBNull.Value)
            End If
        Next
        Return dt
    End Function

#End Region

#Region "Creation"

    ''' <summary>
    ''' Makes sure the table a .graph file was saved from can be read: when the table is gone and the
    ''' file kept the query that made it (SqlString), the query is run again to rebuild it.
    ''' </summary>
    Public Async Function CreateTempData() As Task(Of Boolean)
        ' Non-database tables need no rebuild, so the validity found when they were opened is
        ' returned.
        If Not IsDBTable Then Return TableIsValid
        If Await _WRDBProject.DB.TableViewExistsAsync(TableName) Then Return True
        Dim sql As String = If(SqlString, "").ToString
        ' With no saved query there is nothing to rerun, so True is returned even if the table is
        ' absent.
        If sql = "" Then Return True
        _WRDBProject.DB.ExecuteNonQuery(sql)
        ' The result is re-checked after running the query, because executing it does not by
        ' itself show that the table now exists.
        Return Await _WRDBProject.DB.TableViewExistsAsync(TableName)
    End Function

    ''' <summary>Opens a table of an external database connection (DataSource = connection name).</summary>
    Public Async Function CreateExternalTableAsync(DataSource As String, TableFile As String) As Task(Of Boolean)
        ' The type, names and project are set before the connection is checked, so they hold even
        ' when this returns False.
        _TableType = enumTableType.External
        _DataSource = DataSource
        _TableFile = TableFile
        _TableName = TableFile
        _ProjectName = DataSource
        _WRDBProject = New clsProject(DataSource, False)
        ' Without a database connection, TableIsValid is left as it was.
        If _WRDBProject.DB Is Nothing Then Return False
        TableIsValid = Await _WRDBProject.DB.TableViewExistsAsync(TableFile)
        ' Station and PCode support records are loaded only for a table that exists.
        If TableIsValid Then GetSupportRecords(_WRDBProject)
        Return TableIsValid
    End Function

    ''' <summary>Loads the PCode criteria used to count exceedances for WRDB project tables.</summary>
    Public Sub CompileCriteria()
        If _WRDBProject Is Nothing OrElse _WRDBProject.DB Is Nothing Then Return
        Try
            ' Task.Run moves the async creation onto the thread pool before blocking on Result, so
            ' its continuations do not need the caller's context. Any failure leaves Criteria as
            ' Nothing.
            Criteria = Task.Run(Function() clsCriteria.CreateAsync(_WRDBProject, TableName, "", Nothing)).Result
        Catch ex As Exception
            Criteria = Nothing
        End Try
    End Sub

#End Region

End Class
