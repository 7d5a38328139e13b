' Holds the shared reading model of the data-file readers. Instantiate picks a subclass by
' extension, or by content for XML, and initializes it. Callers then loop on Read and get values
' by field name; mFieldNames gives each item's position in mItems. The readers fill the field,
' item, station and PCode lists, while the base keeps the record counter and the active station
' and table. Dates, the lazy MinDate/MaxDate and GetResults each scan the whole file with Rewind
' and Read and leave the reader rewound. GetResults maps the requested IDs to file stations by
' linkage type, collects numeric values per station and reduces each list with Aggregate.
Imports System.Text.RegularExpressions

''' <summary>
''' Base of the data-file readers: a file is read record by record (Read fills the items of one record, in the order of
''' FieldNames); Instantiate picks the reader from the file's extension and content.
''' </summary>
Public MustInherit Class clsData
    Implements IDisposable

    ''' <summary>
    ''' Identifies the reader format held in mDataType; the base leaves it at Text.
    ''' </summary>
    Public Enum enumDataType
        Text
        BMD
        BMD2
        DSS
        SQLite
        YSI
        CuashiSta
        StoretXML
        StoretStaXML
        EFDC
        LspcAir
        UDaily
        Generic
        Arc
        GWDB
        IonData
        WEDS
        BMDS
        ControlPoint
    End Enum

    ''' <summary>Columns of the tables made by SetupDataTable.</summary>
    Public Enum enumDataTableColumns
        ''' <summary>One column per field name.</summary>
        All
        ''' <summary>Station_ID, Date_Time, Result</summary>
        Station_Result
        ''' <summary>Date_Time, Result</summary>
        Date_Result
    End Enum

    ''' <summary>How the IDs asked for (e.g. the features of a map layer) are matched with the file's stations.</summary>
    Public Enum enumLinkageType
        StationID
        ''' <summary>
        ''' The ID is a 1-based position in StationIDs: "3" selects the third station.
        ''' </summary>
        SegmentNum
        Metadata
        ''' <summary>
        ''' GetResults rebuilds dictIJK_StationID from the file's station IDs; the requested IDs are
        ''' then looked up as "I,J" or "I,J,K" keys.
        ''' </summary>
        ParseIJK
        ''' <summary>
        ''' Like IJtoIJ, this looks up the requested ID directly in dictIJK_StationID, as that
        ''' dictionary already stands.
        ''' </summary>
        IJKtoIJK
        IJtoIJ
        ''' <summary>
        ''' Like StationID, this uses the requested ID unchanged as the station.
        ''' </summary>
        DataAttribute
    End Enum

    ''' <summary>
    ''' Median has no case of its own in Aggregate and falls through to the 50th-percentile default.
    ''' </summary>
    Public Enum enumAggregateFunction
        Num
        Min
        Max
        Mean
        Geomean
        Median
        Pct5
        Pct10
        Pct25
        Pct75
        Pct90
        Pct95
    End Enum

    Protected mFilename As String = ""
    Protected mDataType As enumDataType = enumDataType.Text
    Protected mFieldNames As New List(Of String)
    Protected mItems As New List(Of String)
    Protected mStationIDs As New List(Of String)
    Protected mPCodes As New List(Of String)
    Protected mTableNames As New List(Of String)
    ''' <summary>
    ''' Stays at -1 until the first Read, so NumRead is 0 on a fresh or rewound reader.
    ''' </summary>
    Protected mRecordNum As Integer = -1
    Protected mActiveTable As String = ""
    Protected mActiveStationID As String = ""
    ''' <summary>
    ''' Kept in step by the ActiveStationID setter so readers can test the filter without a string
    ''' check.
    ''' </summary>
    Protected mActiveStationIDSet As Boolean = False
    Protected mHasHeaders As Boolean = True
    ''' <summary>
    ''' Date.MinValue means "not computed yet" and makes MinDate and MaxDate scan the file on
    ''' access.
    ''' </summary>
    Protected mMinDate As Date = Date.MinValue
    Protected mMaxDate As Date = Date.MinValue
    Protected mMinValue() As Single
    Protected mMaxValue() As Single
    ''' <summary>
    ''' Keys are "I,J" or "I,J,K" strings as built by TryParseIJK; values are the file's station
    ''' IDs.
    ''' </summary>
    Protected dictIJK_StationID As New Dictionary(Of String, String)
    Protected dictMetadata_StationID As New Dictionary(Of String, String)

    ''' <summary>Set by a reader when a record can't be read.</summary>
    Public LastException As Exception = Nothing

    ''' <summary>Name of the segment metadata item used with enumLinkageType.Metadata.</summary>
    Public Property MetadataField As String = ""

    ''' <summary>
    ''' Returns the reader for the file, initialized: .txt/.csv/other text (clsDataText), .bmd, .bmd2, .dss, .sdb/.sqlite/.db3 (SQLite),
    ''' .dat (YSI), .xml (results or station export), .out (EFDC), .air (LSPC), .xlsx (Excel).
    ''' </summary>
    Public Shared Function Instantiate(FileName As String) As clsData

        ' ToUpper makes the extension test case-blind. A file with no extension or an unlisted one
        ' falls to the text reader.
        Dim ds As clsData
        Select Case IO.Path.GetExtension(FileName).ToUpper
            Case ".BMD" : ds = New clsDataBMD
            Case ".BMD2" : ds = New clsDataBMD2
            Case ".DSS" : ds = New clsDataDSS
            Case ".SDB", ".SQLITE", ".DB3" : ds = New clsDataSDB
            Case ".DAT" : ds = New clsDataYSI
            Case ".OUT" : ds = New clsDataEFDC
            Case ".AIR" : ds = New clsDataLspcAir
            Case ".XLSX" : ds = New clsDataExcel
            Case ".XML"
                ' The whole XML file is read as text just to choose between the results reader and
                ' the station-export reader.
                If IO.File.ReadAllText(FileName).Contains("<Activity") Then ds = New clsDataStoretXML Else ds = New clsDataStoretStaXML
            Case Else : ds = New clsDataText
        End Select
        ' Every reader is initialized before it is returned, so callers can Read at once.
        ds.Initialize(FileName)
        Return ds

    End Function

#Region "Reading"

    ''' <summary>
    ''' Clears only the read position, items and station filter; field names and the station and
    ''' PCode lists are left to the reader.
    ''' </summary>
    Public Overridable Sub Initialize(FileName As String)
        mFilename = FileName
        mRecordNum = -1
        mItems.Clear()
        mActiveStationID = ""
        mActiveStationIDSet = False
    End Sub

    ''' <summary>Advances the record count; the readers fill the items.</summary>
    Public Overridable Function Read() As Boolean
        ' Always returns True, so each reader must decide when the file ends. Readers call this
        ' first to advance the count, then fill mItems.
        mRecordNum += 1
        Return True
    End Function

    ''' <summary>
    ''' Readers that hold a stream override this to reopen it.
    ''' </summary>
    Public Overridable Sub Rewind()
        mRecordNum = -1
        mItems.Clear()
    End Sub

    Public Overridable Sub Close()
    End Sub

    Public Overridable Function PercentComplete() As Double
        Return 0
    End Function

    Public ReadOnly Property NumRead As Integer
        Get
            Return mRecordNum + 1
        End Get
    End Property

#End Region

#Region "Properties"

    Public ReadOnly Property FileName As String
        Get
            Return mFilename
        End Get
    End Property

    Public ReadOnly Property DataType As enumDataType
        Get
            Return mDataType
        End Get
    End Property

    Public ReadOnly Property FieldNames As List(Of String)
        Get
            Return mFieldNames
        End Get
    End Property

    Public ReadOnly Property TableNames As List(Of String)
        Get
            Return mTableNames
        End Get
    End Property

    ''' <summary>Value of the field in the current record ("" when the file has no such field).</summary>
    Default Public ReadOnly Property Item(FieldName As String) As String
        Get
            ' A missing field, or a short record with fewer items than fields, gives "" rather
            ' than an exception.
            Dim i As Integer = FieldIndex(FieldName)
            If i = -1 OrElse i >= mItems.Count Then Return ""
            Return mItems(i)
        End Get
    End Property

    Public ReadOnly Property Items(Index As Integer) As String
        Get
            ' Unlike Item, an index outside mItems throws ArgumentOutOfRangeException.
            Return mItems(Index)
        End Get
    End Property

    Public ReadOnly Property Items(FieldName As String) As String
        Get
            Return Item(FieldName)
        End Get
    End Property

    ''' <summary>Setting a station ID makes Read return only that station's records (in readers that honour it).</summary>
    Public Overridable Property ActiveStationID As String
        Get
            Return mActiveStationID
        End Get
        Set(value As String)
            mActiveStationID = value
            ' Null or "" turns the filter off.
            mActiveStationIDSet = Not String.IsNullOrEmpty(value)
        End Set
    End Property

    Public Overridable Property ActiveTable As String
        Get
            Return mActiveTable
        End Get
        Set(value As String)
            mActiveTable = value
        End Set
    End Property

    Public Overridable ReadOnly Property MinDate As Date
        Get
            ' Scanning reads every record and leaves the reader rewound, so reading MinDate or
            ' MaxDate during a caller's Read loop resets its position. If the file has no parsable
            ' dates, the value stays Date.MinValue and the scan runs again on each access.
            If mMinDate = Date.MinValue Then GetMinMaxDates()
            Return mMinDate
        End Get
    End Property

    Public Overridable ReadOnly Property MaxDate As Date
        Get
            If mMaxDate = Date.MinValue Then GetMinMaxDates()
            Return mMaxDate
        End Get
    End Property

    ''' <summary>Model layers held in the file (none for most files).</summary>
    Public Overridable ReadOnly Property Layers As List(Of Integer)
        Get
            ' A new empty list on every call.
            Return New List(Of Integer)
        End Get
    End Property

#End Region

#Region "Fields"

    ''' <summary>Position of the field (ignoring case), or -1.</summary>
    Public Function FieldIndex(FieldName As String) As Integer
        ' Case is ignored and the first match wins when two fields differ only in case.
        Return mFieldNames.FindIndex(Function(f) String.Equals(f, FieldName, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function ContainsFieldName(FieldName As String) As Boolean
        Return FieldIndex(FieldName) <> -1
    End Function

    ''' <summary>True for the fields of a WRDB data table (the other columns of a wide file are PCodes).</summary>
    Public Function IsWRDBField(FieldName As String) As Boolean
        Dim WRDBFields() As String = {"Rec_ID", "Station_ID", "Date_Time", "PCode", "LEW_Pct", "Depth_M", "CCode", "LCode", "SCode", "QCode",
            "Agency", "RCode", "Result", "Validated", "Track_ID", "Owner", "CreateUpdate", "PQual", "Units", "Sample_ID", "Sample_Type", "Test_Type", "Comment"}
        Return WRDBFields.Contains(FieldName, StringComparer.OrdinalIgnoreCase)
    End Function

    Protected Function RemoveBrackets(Name As String) As String
        ' Strips [, ], " and ` anywhere in the name: "[Flow]" becomes "Flow".
        Return Name.Replace("[", "").Replace("]", "").Replace("""", "").Replace("`", "")
    End Function

    Protected Function SetupDataTable(Columns As enumDataTableColumns) As DataTable
        Dim dt As New DataTable
        Select Case Columns
            Case enumDataTableColumns.All
                For i As Integer = 0 To mFieldNames.Count - 1
                    Dim fn As String = mFieldNames(i)
                    ' Only Station_ID and Date_Time get their own types; every other field,
                    ' including text fields, is typed Single.
                    Dim t As Type = If(fn.Equals("Station_ID", StringComparison.OrdinalIgnoreCase), GetType(String),
                                      If(fn.Equals("Date_Time", StringComparison.OrdinalIgnoreCase), GetType(Date), GetType(Single)))
                    ' A blank name becomes Field plus its 1-based position, so a blank third field
                    ' is "Field3".
                    dt.Columns.Add(If(fn = "", $"Field{i + 1}", fn), t)
                Next
            Case enumDataTableColumns.Station_Result
                dt.Columns.Add("Station_ID", GetType(String))
                dt.Columns.Add("Date_Time", GetType(Date))
                dt.Columns.Add("Result", GetType(Single))
            Case enumDataTableColumns.Date_Result
                dt.Columns.Add("Date_Time", GetType(Date))
                dt.Columns.Add("Result", GetType(Single))
        End Select
        Return dt
    End Function

#End Region

#Region "Lists and tables"

    ''' <summary>
    ''' Returns the reader's own list, so a change by the caller changes the reader's stations.
    ''' </summary>
    Public Overridable Function StationIDs() As List(Of String)
        Return mStationIDs
    End Function

    Public Overridable Function PCodes() As List(Of String)
        Return mPCodes
    End Function

    ''' <summary>The distinct date-times of the records, in order.</summary>
    Public Overridable Function Dates() As List(Of Date)
        ' The SortedSet drops duplicate times and keeps them in order. Unparsable dates are
        ' skipped, and with no Date_Time field the list is empty without reading.
        Dim lst As New SortedSet(Of Date)
        Dim i As Integer = FieldIndex("Date_Time")
        If i <> -1 Then
            Rewind()
            Do While Read()
                Dim dt As Date
                If ParseDateTime(mItems(i), dt) Then lst.Add(dt)
            Loop
            Rewind()
        End If
        Return lst.ToList
    End Function

    Protected Overridable Sub GetMinMaxDates()
        ' If no date parses, both stay Date.MinValue.
        Dim lst As List(Of Date) = Dates()
        If lst.Count > 0 Then
            mMinDate = lst.First
            mMaxDate = lst.Last
        End If
    End Sub

    Public Overridable Function GetStationTable() As DataTable
        Dim dt As New DataTable("Stations")
        dt.Columns.Add("Station_ID", GetType(String))
        For Each s As String In StationIDs()
            dt.Rows.Add(s)
        Next
        Return dt
    End Function

    Public Function GetPCodeTable() As DataTable
        Dim dt As New DataTable("PCodes")
        dt.Columns.Add("PCode", GetType(String))
        For Each s As String In PCodes()
            dt.Rows.Add(s)
        Next
        Return dt
    End Function

    ''' <summary>An empty Date_Time/Result table, which the readers fill for the station and PCode.</summary>
    Public Overridable Function GetDataTable(StationID As String, PCode As String) As DataTable
        ' The base has no data for the station and PCode, so it returns the empty shape only.
        Return SetupDataTable(enumDataTableColumns.Date_Result)
    End Function

#End Region

#Region "Linkage"

    ''' <summary>
    ''' Takes the grid cell from a station ID that names it (e.g. "I=12 J=34 K=3", "Lyr= 3; I= 12; J= 34" or "12,34,3") as "I,J" or "I,J,K".
    ''' </summary>
    Protected Function TryParseIJK(StationID As String, ByRef IJK As String) As Boolean

        IJK = ""
        If String.IsNullOrEmpty(StationID) Then Return False
        Dim mi As Match = Regex.Match(StationID, "\bI\s*=\s*(\d+)", RegexOptions.IgnoreCase)
        Dim mj As Match = Regex.Match(StationID, "\bJ\s*=\s*(\d+)", RegexOptions.IgnoreCase)
        If mi.Success AndAlso mj.Success Then
            ' Val drops leading zeros: "I=012 J=034 K=3" gives "12,34,3". K is added only when
            ' found, so "I=12 J=34" gives "12,34".
            IJK = Val(mi.Groups(1).Value) & "," & Val(mj.Groups(1).Value)
            Dim mk As Match = Regex.Match(StationID, "\b(K|Lyr|Layer)\s*=\s*(\d+)", RegexOptions.IgnoreCase)
            If mk.Success Then IJK &= "," & Val(mk.Groups(2).Value)
            Return True
        End If
        Dim nums As MatchCollection = Regex.Matches(StationID, "\d+")
        ' The fallback accepts only digits and separators with two or three numbers: "12,34,3"
        ' gives "12,34,3", but "Sta 12 34" fails because of its letters.
        If (nums.Count = 2 OrElse nums.Count = 3) AndAlso Regex.IsMatch(StationID, "^[\s\d,;:_\-\(\)]+$") Then
            IJK = String.Join(",", nums.Cast(Of Match).Select(Function(m) CStr(Val(m.Value))))
            Return True
        End If
        Return False

    End Function

    Public Function TryGetStationIDFromIJK(IJK As String, ByRef StationID As String) As Boolean
        ' A failed TryGetValue sets StationID to Nothing, which is why LinkedStationID ends with
        ' If(s, "").
        Return dictIJK_StationID IsNot Nothing AndAlso dictIJK_StationID.TryGetValue(IJK, StationID)
    End Function

    Public Function TryGetStationIDFromMetadata(Value As String, ByRef StationID As String) As Boolean
        Return dictMetadata_StationID IsNot Nothing AndAlso dictMetadata_StationID.TryGetValue(Value, StationID)
    End Function

    ''' <summary>The file's station for an ID asked for, or "" when none matches.</summary>
    Private Function LinkedStationID(ID As String, LinkageType As enumLinkageType) As String
        Dim s As String = ""
        Select Case LinkageType
            Case enumLinkageType.SegmentNum
                ' Non-numeric IDs give Val 0, so the index is -1 and the result is "".
                Dim i As Integer = CInt(Val(ID)) - 1
                If i >= 0 AndAlso i < mStationIDs.Count Then s = mStationIDs(i)
            Case enumLinkageType.ParseIJK, enumLinkageType.IJKtoIJK, enumLinkageType.IJtoIJ
                TryGetStationIDFromIJK(ID, s)
            Case enumLinkageType.Metadata
                TryGetStationIDFromMetadata(ID, s)
            Case Else
                s = ID
        End Select
        ' Nothing from a failed dictionary lookup becomes "".
        Return If(s, "")
    End Function

#End Region

#Region "Results"

    ''' <summary>
    ''' Aggregates the PCode's values from MinDate up to (not including) MaxDate for each ID asked for (read from the records:
    ''' a column named after the PCode, or PCode/Result columns); -1 marks IDs with no value.
    ''' </summary>
    Public Overridable Function GetResults(StationIDList As List(Of String), LinkageType As enumLinkageType, PCode As String, MinDate As Date, MaxDate As Date,
                                           AggregateFunction As enumAggregateFunction, prog As IProgress(Of clsProgress)) As Dictionary(Of String, Single)

        ' Rebuilt on every ParseIJK call. When two stations parse to the same cell, the first one
        ' is kept.
        If LinkageType = enumLinkageType.ParseIJK Then
            dictIJK_StationID = New Dictionary(Of String, String)
            For Each sta As String In StationIDs()
                Dim ijk As String = ""
                If TryParseIJK(sta, ijk) AndAlso Not dictIJK_StationID.ContainsKey(ijk) Then dictIJK_StationID.Add(ijk, sta)
            Next
        End If

        ' Nothing here means the PCode is neither a column nor a value in a PCode column, and the
        ' caller gets Nothing too.
        Dim values As Dictionary(Of String, List(Of Double)) = ReadValues(PCode, MinDate, MaxDate, prog)
        If values Is Nothing Then Return Nothing
        Dim Result As New Dictionary(Of String, Single)
        For Each id As String In StationIDList
            Dim lst As List(Of Double) = Nothing
            ' A linked station always has at least one value, so Aggregate works on a non-empty
            ' list.
            If values.TryGetValue(LinkedStationID(id, LinkageType), lst) Then
                Result(id) = CSng(Aggregate(lst, AggregateFunction))
            Else
                ' -1 marks both an unmatched ID and a station with no values in range.
                Result(id) = -1
            End If
        Next
        Return Result

    End Function

    ''' <summary>Aggregates two PCodes (e.g. the X and Y parts of a vector) from MinDate up to (not including) MaxDate for each station.</summary>
    Public Overridable Function GetResults(StationIDList As List(Of String), PCodeX As String, PCodeY As String, MinDate As Date, MaxDate As Date,
                                           AggregateFunction As enumAggregateFunction) As Dictionary(Of String, Tuple(Of Single, Single))

        ' These IDs are used as station IDs directly, with no linkage.
        Dim vx As Dictionary(Of String, List(Of Double)) = ReadValues(PCodeX, MinDate, MaxDate, Nothing)
        Dim vy As Dictionary(Of String, List(Of Double)) = ReadValues(PCodeY, MinDate, MaxDate, Nothing)
        If vx Is Nothing OrElse vy Is Nothing Then Throw New ApplicationException($"The file does not contain the fields: {PCodeX}, {PCodeY}")
        Dim Result As New Dictionary(Of String, Tuple(Of Single, Single))
        For Each id As String In StationIDList
            Dim lx As List(Of Double) = Nothing, ly As List(Of Double) = Nothing
            ' A station missing from either PCode is left out of the result, not given -1.
            If vx.TryGetValue(id, lx) AndAlso vy.TryGetValue(id, ly) Then
                Result(id) = New Tuple(Of Single, Single)(CSng(Aggregate(lx, AggregateFunction)), CSng(Aggregate(ly, AggregateFunction)))
            End If
        Next
        Return Result

    End Function

    ''' <summary>The PCode's numeric values from MinDate up to (not including) MaxDate, by station; Nothing when the file has no such PCode.</summary>
    Private Function ReadValues(PCode As String, MinDate As Date, MaxDate As Date, prog As IProgress(Of clsProgress)) As Dictionary(Of String, List(Of Double))

        Dim iSta As Integer = FieldIndex("Station_ID")
        Dim iDate As Integer = FieldIndex("Date_Time")
        Dim iVal As Integer = FieldIndex(PCode)
        Dim iPCode As Integer = -1
        ' A wide file with a column named after the PCode is used first. Otherwise a long file
        ' with PCode and Result columns filters rows by PCode, ignoring case.
        If iVal = -1 AndAlso ContainsFieldName("PCode") AndAlso ContainsFieldName("Result") Then
            iPCode = FieldIndex("PCode")
            iVal = FieldIndex("Result")
        End If
        If iVal = -1 Then Return Nothing

        Dim values As New Dictionary(Of String, List(Of Double))
        Rewind()
        Do While Read()
            If iPCode <> -1 AndAlso Not String.Equals(mItems(iPCode), PCode, StringComparison.OrdinalIgnoreCase) Then Continue Do
            Dim dt As Date
            ' Only dates that parse are filtered, so a record with an unreadable date, or a file
            ' with no Date_Time field, is kept whatever the range.
            If iDate <> -1 AndAlso ParseDateTime(mItems(iDate), dt) AndAlso (dt < MinDate OrElse dt >= MaxDate) Then Continue Do
            Dim v As Double
            ' Blank or non-numeric results, and short rows, are skipped. Double.TryParse uses the
            ' current culture.
            If iVal >= mItems.Count OrElse Not Double.TryParse(mItems(iVal), v) Then Continue Do
            ' Without a Station_ID field, all values go under the file name without its extension:
            ' "C:\x\Site1.csv" gives "Site1".
            Dim sta As String = If(iSta = -1, IO.Path.GetFileNameWithoutExtension(mFilename), mItems(iSta))
            If Not values.ContainsKey(sta) Then values.Add(sta, New List(Of Double))
            values(sta).Add(v)
            If prog IsNot Nothing AndAlso IsTimeElapsed(500) Then prog.Report(New clsProgress("Reading data...", CInt(PercentComplete()), 100))
        Loop
        ' Leaves the reader rewound, as Dates does, so callers must not be in a Read loop.
        Rewind()
        Return values

    End Function

    Protected Shared Function Aggregate(Values As List(Of Double), AggregateFunction As enumAggregateFunction) As Double

        ' On an empty list, Num gives 0 and the other functions give -1, the same no-value mark
        ' GetResults uses.
        If Values Is Nothing OrElse Values.Count = 0 Then Return If(AggregateFunction = enumAggregateFunction.Num, 0, -1)
        Select Case AggregateFunction
            Case enumAggregateFunction.Num : Return Values.Count
            Case enumAggregateFunction.Min : Return Values.Min
            Case enumAggregateFunction.Max : Return Values.Max
            Case enumAggregateFunction.Mean : Return Values.Average
            Case enumAggregateFunction.Geomean
                ' The log is taken of positive values only. If none are positive, the result is
                ' -1.
                Dim pos = Values.Where(Function(v) v > 0).ToList
                Return If(pos.Count = 0, -1, Math.Exp(pos.Average(Function(v) Math.Log(v))))
            Case Else
                Dim pct As Double = 50
                Select Case AggregateFunction
                    Case enumAggregateFunction.Pct5 : pct = 5
                    Case enumAggregateFunction.Pct10 : pct = 10
                    Case enumAggregateFunction.Pct25 : pct = 25
                    Case enumAggregateFunction.Pct75 : pct = 75
                    Case enumAggregateFunction.Pct90 : pct = 90
                    Case enumAggregateFunction.Pct95 : pct = 95
                End Select
                ' Percentiles interpolate linearly between the ranks around pct/100 × (n − 1). For
                ' 1,2,3,4,10: Pct25 gives r=1, so 2; Pct90 gives r=3.6, so 4 + 0.6 × (10 − 4) =
                ' 7.6; the median gives r=2, so 3.
                Dim sorted = Values.OrderBy(Function(v) v).ToList
                Dim r As Double = pct / 100 * (sorted.Count - 1)
                Dim lo As Integer = CInt(Math.Floor(r))
                ' The Min keeps hi inside the list: at Pct100-like ranks or a single value, hi
                ' equals lo and that value is returned.
                Dim hi As Integer = Math.Min(lo + 1, sorted.Count - 1)
                Return sorted(lo) + (r - lo) * (sorted(hi) - sorted(lo))
        End Select

    End Function

#End Region

#Region "IDisposable"

    Private disposedValue As Boolean

    ''' <summary>
    ''' disposedValue makes Close run once, even when Dispose is called again.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then Close()
            disposedValue = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
