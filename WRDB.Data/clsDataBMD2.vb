' Presents a binary segment-by-time-by-variable results file as a WRDB data source by wrapping a
' clsBMD2 reader behind the clsData interface. Initialize must run first: it opens the file, turns
' segment names into station IDs, and turns variable names and units into field names and PCodes.
' It also records per-field minimum and maximum values and the date range. Read then streams one
' record per segment and moment, and Rewind and ActiveStationID move its shared cursor (_TimeNum,
' _SegmentNum). The GetDataTable and GetResults overloads read whole series or time slices, and
' GetResults aggregates them per station after linking station IDs to segments by number, name,
' metadata value or I,J,K key.
Imports BMD2Net

Public Class clsDataBMD2
    Inherits clsData

    Private _TimeNum As Integer                          'Index of the active time step
    Private _SegmentNum As Integer                       'Index of the active segment
    ''' <summary>
    ''' Reader created by Initialize; every other member except the constructor and the flag
    ''' properties dereferences it, so they need Initialize (or the BMD2 setter) to have run.
    ''' </summary>
    Private _BMD2 As clsBMD2
    ''' <summary>
    ''' Tracks whether _BMD2 currently holds the file open; Initialize and a successful Reopen set
    ''' it, Close clears it, and Reopen checks it against KeepFileOpen.
    ''' </summary>
    Private _IsFileOpen As Boolean
    Private _KeepFileOpen As Boolean

    ''' <summary>
    ''' The file is not opened here; it stays closed until Initialize supplies a file name.
    ''' </summary>
    Public Sub New()
        Me.IsFileOpen = False
        _KeepFileOpen = False
    End Sub

    Public Property BMD2 As clsBMD2
        Get
            Return _BMD2
        End Get
        Set(value As clsBMD2)
            _BMD2 = value
        End Set
    End Property

    Public Overrides Sub Initialize(_Filename As String)
        MyBase.Initialize(_Filename)
        Me.mDataType = enumDataType.BMD2

        'Open the bmd2 file
        _BMD2 = New clsBMD2(_Filename, False)
        With _BMD2

            'Get all the segment names
            For Each str As String In .SegmentNames
                ' Duplicate segment names are added once, so a station ID maps to the first
                ' segment carrying that name.
                If Not mStationIDs.Contains(str) Then mStationIDs.Add(str)
            Next

            Me.mFieldNames.Clear()
            Me.mFieldNames.Add("Station_ID")
            Me.mFieldNames.Add("Date_Time")
            ' Field indices 0 and 1 are Station_ID and Date_Time, so variable i lives at field
            ' index i + 2; with 3 variables the arrays get 5 slots (0..4) and variable 0 is stored
            ' at slot 2.
            ReDim mMinValue(.NumVariables + 1)
            ReDim mMaxValue(.NumVariables + 1)
            For i As Integer = 0 To .NumVariables - 1
                Dim str As String = .VariableName(i).Replace(Chr(0), "").Trim          'ESP seems to put extra characters in variable names that are stored in the bmd2 file
                Dim j As Integer = 0                                                  'ensure pcode (or field name) is unique
                ' Each pass appends the counter to the already-extended name: if "DO" is taken the
                ' name becomes "DO1", and if that is also taken the next pass makes "DO12".
                Do While mPCodes.Contains(str)
                    j += 1
                    str = str & j
                Loop
                mPCodes.Add(str)
                mFieldNames.Add(str & IIf(.VariableUnits(i).Replace(Chr(0), "").Trim() = "", "", " (" & .VariableUnits(i).Replace(Chr(0), "").Trim & ")"))      'Strings with a lenght of 10 may have an additional character that needs to be removed
                ' mFieldNames.Count - 1 is the index of the field just added, i.e. i + 2, which
                ' keeps the min/max slots aligned with the field list.
                .MinMaxForVariable(i, mMinValue(Me.mFieldNames.Count - 1), mMaxValue(Me.mFieldNames.Count - 1))
            Next

            ' The date range is taken from the first and last moments, indices 0 and NumMoments -
            ' 1; the file needs at least one moment for the upper index to be valid.
            mMinDate = _BMD2.NthMoment(0)
            mMaxDate = _BMD2.NthMoment(_BMD2.NumMoments - 1)

            ' Read starts from the first segment; _TimeNum is left at its default of zero.
            _SegmentNum = 0

        End With

        Me.IsFileOpen = True

    End Sub

    Public Overrides Property ActiveStationID() As String
        Get
            Return MyBase.ActiveStationID
        End Get
        Set(value As String)
            MyBase.ActiveStationID = value
            ' Points Read and Rewind at the segment whose name matches; an ID not in StationIDs
            ' gives IndexOf = -1.
            _SegmentNum = Me.StationIDs.IndexOf(value)
        End Set
    End Property

    ''' <summary>
    ''' Records come out segment-major: every moment of one segment, then the next segment. With 2
    ''' segments and 3 moments, six calls return True and the seventh returns False.
    ''' </summary>
    Public Overrides Function Read() As Boolean

        Try
            ' The base class gets first say on whether another record may be read; its refusal
            ' ends the stream before the file is touched.
            If Not MyBase.Read Then Return False
            With _BMD2
                If _TimeNum > .NumMoments - 1 Then
                    ' When one station is active, running past its last moment ends the stream
                    ' instead of moving to the next segment.
                    If Me.mActiveStationIDSet Then
                        Return False
                    Else
                        ' Otherwise wrap to moment 0 of the next segment, and stop once the
                        ' segment index passes the last one.
                        _SegmentNum += 1
                        _TimeNum = 0
                        If _SegmentNum > .NumSegments - 1 Then Return False
                    End If
                End If
                ' The record layout matches mFieldNames: segment name, moment formatted with
                ' MyDateTimeFormat, then one value per variable in file order.
                mItems.Clear()
                mItems.Add(.SegmentNames(_SegmentNum))
                mItems.Add(.NthMoment(_TimeNum).ToString(modCommon.MyDateTimeFormat))
                ' The slice is indexed (variable, segment), so a full time slice is fetched on
                ' every call even though only one segment's column is used.
                Dim data As Single(,) = .DataAtTime(_TimeNum)
                For i As Integer = 0 To .NumVariables - 1
                    mItems.Add(data(i, _SegmentNum))
                Next
                ' Advances the cursor after the record is built, so _TimeNum always names the next
                ' moment to read.
                _TimeNum += 1
                Return True
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Puts the cursor back where Initialize or ActiveStationID left it, so a following Read starts
    ''' at moment 0 of the active segment or of segment 0.
    ''' </summary>
    Public Overrides Sub Rewind()
        'Reinitialize variables
        MyBase.Rewind()
        _TimeNum = 0
        If mActiveStationIDSet Then
            _SegmentNum = StationIDs.IndexOf(ActiveStationID)
        Else
            _SegmentNum = 0
        End If
    End Sub

    Public Overrides Function PercentComplete() As Double
        ' Progress is records read over total records; 100.0 forces floating-point division, so 3
        ' of 2 × 3 records gives 50.
        Return mRecordNum * 100.0 / (_BMD2.NumMoments * _BMD2.NumSegments)
    End Function

    Protected Overrides Sub GetMinMaxDates()
        mMinDate = _BMD2.NthMoment(0)
        mMaxDate = _BMD2.NthMoment(_BMD2.NumMoments - 1)
    End Sub

    ''' <summary>
    ''' Every segment becomes one row whose columns are the union of all metadata keys seen across
    ''' segments.
    ''' </summary>
    Public Overrides Function GetStationTable() As DataTable
        'This will create a datatable with all metadata
        'There may be issues if different stations have different metadata

        Dim cols As New List(Of String)
        'determine a list of metadata values that meta data used
        For i As Integer = 0 To BMD2.NumSegments - 1
            ' First pass collects each distinct key once, in first-seen order, so the second pass
            ' can write any segment's keys without missing a column.
            For Each de As KeyValuePair(Of String, String) In BMD2.SegmentMetaData(i)
                If Not cols.Contains(de.Key) Then cols.Add(de.Key)
            Next
        Next

        ' Columns are added by name only, so they hold strings and keys a segment lacks stay
        ' DBNull in its row.
        Dim tbl As New DataTable
        For Each str As String In cols
            tbl.Columns.Add(str)
        Next
        For i As Integer = 0 To BMD2.NumSegments - 1
            Dim row As DataRow = tbl.NewRow
            For Each de As KeyValuePair(Of String, String) In BMD2.SegmentMetaData(i)
                row(de.Key) = de.Value
            Next
            tbl.Rows.Add(row)
        Next

        Return tbl
    End Function


    ''' <summary>
    ''' Builds one row per segment per moment, segment-major, with all variables as columns from
    ''' index 2 onward in the field order set up by Initialize.
    ''' </summary>
    Public Overloads Function GetDataTable(prog As IProgress(Of clsProgress)) As DataTable

        Dim Result As DataTable = Me.SetupDataTable(enumDataTableColumns.All)
        Dim data As Single(,)
        With _BMD2

            For i As Integer = 0 To .NumSegments - 1
                For k As Integer = 0 To .NumMoments - 1
                    ' The slice for moment k is fetched again for each segment, so the file is
                    ' read NumSegments × NumMoments times.
                    data = .DataAtTime(k)
                    Dim row As DataRow = Result.NewRow
                    row(0) = .SegmentName(i)
                    row(1) = .NthMoment(k).ToString(modCommon.MyDateTimeFormat)
                    For m As Integer = 0 To .NumVariables - 1
                        row(m + 2) = data(m, i)        'bmd timesteps start from 0
                    Next
                    Result.Rows.Add(row)
                Next
                ' Progress is reported once per finished segment, counting from 0 to NumSegments -
                ' 1.
                prog.Report(New clsProgress("Loading data...", CType(i, Long), CType(.NumSegments - 1, Long), True))
            Next

        End With

        Return Result
    End Function
    ''' <summary>
    ''' Returns the time series of one variable at one station as rows of (moment, value); an
    ''' unknown station or column throws before any data is read.
    ''' </summary>
    Public Overloads Function GetDataTable(StationID As String, PCode As String, prog As IProgress(Of clsProgress)) As DataTable

        Dim index As Integer = -1
        ' The station's position in mStationIDs is used directly as the segment index passed to
        ' DataOverTime.
        If Me.mStationIDs.Contains(StationID) Then
            'this is found not using a for look for improved speed
            index = Me.mStationIDs.IndexOf(StationID)
        Else
            Throw New ApplicationException("BMD file does not contain the station: " & StationID)
        End If

        Dim pcodeindex As Integer = -1
        If Me.ContainsFieldName(PCode) Then
            ' The field name is checked with ContainsFieldName, but the lookup goes through
            ' mPCodes, whose position is passed as the variable index.
            pcodeindex = Me.mPCodes.IndexOf(PCode)
        Else
            Throw New ApplicationException("BMD file does not contain the column: " & PCode)
        End If

        ' The base class supplies the empty result table, and each row fills it with the moment as
        ' a Date followed by the value.
        Dim Result As DataTable = MyBase.GetDataTable(StationID, PCode)

        With _BMD2
            ' DataOverTime returns the whole series for one segment and variable in a single call,
            ' indexed by moment.
            Dim vals() As Single = .DataOverTime(index, pcodeindex)
            For i As Integer = 0 To .NumMoments - 1
                Dim val As Single = vals(i)
                Result.Rows.Add(New Object() {.NthMoment(i), val})
                prog.Report(New clsProgress("Loading data...", CType(i, Long), CType(.NumMoments - 1, Long), True))
            Next
        End With

        Return Result

    End Function

    ''' <summary>
    ''' Gives one variable's series for several stations, stacked station by station as (station,
    ''' date, value) rows.
    ''' </summary>
    Public Overloads Function GetDataTable(StationIDs As String(), PCode As String, prog As IProgress(Of clsProgress)) As DataTable

        'get the indices of the stations in the bmd file
        Dim indices(StationIDs.Length - 1) As Integer
        ' Every station is resolved before any data is loaded, so one unknown ID throws without
        ' partial work.
        For i As Integer = 0 To StationIDs.Length - 1
            If mStationIDs.Contains(StationIDs(i)) Then
                indices(i) = mStationIDs.IndexOf(StationIDs(i))
            Else
                Throw New ApplicationException("BMD file does not contain the station: " & StationIDs(i))
            End If
        Next

        Dim pcodeindex As Integer = -1
        If Me.ContainsFieldName(PCode) Then
            pcodeindex = Me.mPCodes.IndexOf(PCode)
        Else
            Throw New ApplicationException("BMD file does not contain the column: " & PCode)
        End If

        Dim Result As DataTable = Me.SetupDataTable(enumDataTableColumns.Station_Result)

        With _BMD2
            For i As Integer = 0 To indices.Length - 1
                Dim vals() As Single = .DataOverTime(indices(i), pcodeindex)
                For j As Integer = 0 To .NumMoments - 1
                    Dim dt As DateTime = .NthMoment(j)
                    ' The station ID is written as the caller passed it, not the segment name from
                    ' the file.
                    Result.Rows.Add(New Object() {StationIDs(i), dt, vals(j)})
                Next
                prog.Report(New clsProgress("Loading data...", CType(i, Long), CType(indices.Length - 1, Long), True))
            Next
        End With

        Return Result

    End Function

    ''' <summary>
    ''' Returns one aggregate value per requested station ID for a variable over a date range; IDs
    ''' that cannot be linked to a segment get -1.
    ''' </summary>
    Public Overrides Function GetResults(StationIDList As List(Of String), LinkageType As enumLinkageType, PCode As String, MinDate As Date, MaxDate As Date, AggregateFunction As enumAggregateFunction, prog As IProgress(Of clsProgress)) As Dictionary(Of String, Single)

        'Field name
        'This will check for metadata with the name "Station_ID" and use that as the intermediary between the bmd2 data and what
        'the user has selected to display the data
        If LinkageType = enumLinkageType.Metadata Then
            ' Maps each segment's value of MetadataField to that segment's name; if several
            ' segments share a value, the first one wins.
            dictMetadata_StationID = New Dictionary(Of String, String)
            For i As Integer = 0 To BMD2.NumSegments - 1
                Dim segname As String = BMD2.SegmentName(i)
                For Each de As KeyValuePair(Of String, String) In BMD2.SegmentMetaData(i)
                    If de.Key = MetadataField Then
                        If Not dictMetadata_StationID.ContainsKey(de.Value) Then
                            dictMetadata_StationID.Add(de.Value, segname)
                        End If
                    End If
                Next
            Next
        End If

        ' Both IJK linkages key the map by an "I,J" or "I,J,K" string whose value is the station
        ' ID, which SegmentIndex then turns into a segment.
        If LinkageType = enumLinkageType.ParseIJK Or LinkageType = enumLinkageType.IJtoIJ Then
            'We need to create a parseijk array to speed things up
            dictIJK_StationID = New Dictionary(Of String, String)
            For Each stationID As String In mStationIDs
                Dim ijk As String = ""
                Select Case LinkageType
                    Case enumLinkageType.ParseIJK
                        ' The key is whatever TryParseIJK extracts from the station ID; an ID it
                        ' cannot parse leaves ijk empty and is skipped.
                        TryParseIJK(stationID, ijk)
                    Case enumLinkageType.IJtoIJ
                        With BMD2
                            Dim segnum As Integer = .SegmentIndex(stationID)
                            If segnum <> -1 Then
                                Dim md As Dictionary(Of String, String) = .SegmentMetaData(segnum)
                                If md.ContainsKey("I") And md.ContainsKey("J") Then
                                    ' Val normalises the numbers, so metadata I = "12", J = "07",
                                    ' K = "2" produces the key "12,7,2".
                                    ijk = Val(md.Item("I")) & "," & Val(md.Item("J"))
                                End If
                                If md.ContainsKey("K") Then
                                    ijk &= "," & Val(md.Item("K"))
                                End If
                                md = Nothing
                            End If
                        End With
                End Select
                If ijk <> "" Then
                    ' When two stations produce the same key, only the first is kept.
                    If Not dictIJK_StationID.ContainsKey(ijk) Then dictIJK_StationID.Add(ijk, stationID)
                End If
            Next
        End If

        Dim index1 As Integer = mPCodes.IndexOf(PCode)
        ' An unknown PCode returns Nothing rather than throwing, unlike an inverted date range
        ' just below.
        If index1 = -1 Then Return Nothing
        If MaxDate < MinDate Then Throw New ApplicationException("BMD requested dates are invalid")

        Dim Result As New Dictionary(Of String, Single)
        With _BMD2

            'loop through each each moment to find moments within the date range
            Dim index2 As Integer = .MomentIndex(MinDate)
            ' When MinDate and MaxDate fall in the same moment index 0, MomentIndex(MaxDate) - 1
            ' is -1, Math.Max lifts it back to 0, and exactly one step is used.
            Dim index3 As Integer = Math.Max(index2, .MomentIndex(MaxDate) - 1)           'Subtract 1 to represent the value for the last full timestep instead of the value at the end of the last timestep

            ' When the request spans the whole file, the per-segment min/max kept by the reader
            ' answers Min, Max and Num without scanning any time steps.
            If (MinDate <= mMinDate) And (MaxDate >= mMaxDate) And AggregateFunction <= enumAggregateFunction.Num Then
                'This is a simple situation, we can just return the data at time step 0
                For Each id As String In StationIDList
                    Dim index As Integer
                    Select Case LinkageType
                        Case enumLinkageType.SegmentNum
                            ' SegmentNum IDs are 1-based, so "5" selects segment 4; a non-numeric
                            ' ID gives Val = 0, index -1, and so the -1 result.
                            index = Val(id) - 1
                        Case enumLinkageType.ParseIJK, enumLinkageType.IJtoIJ
                            Dim KeyValue As String = ""
                            If dictIJK_StationID.TryGetValue(id, KeyValue) Then
                                index = .SegmentIndex(KeyValue)
                            Else
                                index = -1
                            End If
                        Case enumLinkageType.StationID
                            index = .SegmentIndex(id)
                        Case enumLinkageType.Metadata
                            Dim KeyValue As String = ""
                            If dictMetadata_StationID.TryGetValue(id, KeyValue) Then
                                index = .SegmentIndex(KeyValue)
                            Else
                                index = -1
                            End If
                    End Select

                    ' -1 marks an ID that could not be linked to a segment in range.
                    Dim Value As Single = -1
                    Dim Min As Single
                    Dim Max As Single
                    If index <> -1 AndAlso index >= 0 AndAlso index <= .NumSegments - 1 Then
                        .MinMaxForSegVar(index, index1, Min, Max)
                        Select Case AggregateFunction
                            Case enumAggregateFunction.Max
                                Value = Max
                            Case enumAggregateFunction.Min
                                Value = Min
                            Case enumAggregateFunction.Num
                                Value = .NumMoments
                        End Select
                    End If
                    ' Result.Add throws if StationIDList holds the same ID twice.
                    Result.Add(id, Value)
                Next
            ElseIf AggregateFunction = enumAggregateFunction.Num Then
                'A simply valid date range was specified
                For Each id As String In StationIDList
                    ' Count is the number of steps aggregated: index2 = 4 and index3 = 10 give 7.
                    Dim index As Integer = -1
                    Dim KeyValue As String = ""
                    Select Case LinkageType
                        Case enumLinkageType.SegmentNum
                            index = Val(id) - 1
                        Case enumLinkageType.ParseIJK, enumLinkageType.IJtoIJ
                            If dictIJK_StationID.TryGetValue(id, KeyValue) Then index = .SegmentIndex(KeyValue)
                        Case enumLinkageType.StationID
                            index = .SegmentIndex(id)
                        Case enumLinkageType.Metadata
                            If dictMetadata_StationID.TryGetValue(id, KeyValue) Then index = .SegmentIndex(KeyValue)
                    End Select
                    ' The count comes from the step indices alone; no data is read for this case.
                    If index >= 0 AndAlso index <= .NumSegments - 1 Then
                        Result.Add(id, index3 - index2 + 1)
                    Else
                        Result.Add(id, -1)
                    End If
                Next
            Else
                ' Each time slice is read once and shared by all stations, which collect their
                ' values per step in dict before aggregation.
                Dim data As Single(,)
                Dim dict As New Dictionary(Of String, List(Of Double))

                For i As Integer = index2 To index3
                    'Get the data at the ith time step
                    data = .DataAtTime(i)
                    For Each id As String In StationIDList

                        'Is it the first time encountering this location?
                        If i = index2 Then
                            ' Lists are created on the first step only, so a duplicate ID in
                            ' StationIDList makes dict.Add throw.
                            dict.Add(id, New List(Of Double))       'Create a new list
                        End If

                        Dim index As Integer
                        Select Case LinkageType
                            Case enumLinkageType.SegmentNum
                                index = Val(id) - 1
                            Case enumLinkageType.ParseIJK, enumLinkageType.IJtoIJ
                                Dim KeyValue As String = ""
                                If dictIJK_StationID.TryGetValue(id, KeyValue) Then
                                    index = .SegmentIndex(KeyValue)
                                Else
                                    index = -1
                                End If
                            Case enumLinkageType.Metadata
                                Dim KeyValue As String = ""
                                If dictMetadata_StationID.TryGetValue(id, KeyValue) Then
                                    index = .SegmentIndex(KeyValue)
                                Else
                                    index = -1
                                End If
                            Case enumLinkageType.StationID
                                index = .SegmentIndex(id)
                        End Select

                        ' A resolved station gets one value per step, so its list holds index3 -
                        ' index2 + 1 entries.
                        If index <> -1 AndAlso index >= 0 AndAlso index <= .NumSegments - 1 Then
                            Dim x As Single = data(index1, index)
                            dict(id).Add(x)
                        End If

                    Next
                Next

                ' Unresolved IDs are tested again per linkage type and given -1; indexer
                ' assignment adds their key to Result.
                For Each id As String In dict.Keys
                    If LinkageType = enumLinkageType.SegmentNum AndAlso (CInt(Val(id) - 1) < 0 OrElse CInt(Val(id) - 1) > .NumSegments - 1) Then
                        Result(id) = -1
                    ElseIf (LinkageType = enumLinkageType.ParseIJK OrElse LinkageType = enumLinkageType.IJtoIJ) AndAlso Not dictIJK_StationID.ContainsKey(id) Then
                        Result(id) = -1
                    ElseIf LinkageType = enumLinkageType.Metadata AndAlso Not dictMetadata_StationID.ContainsKey(id) Then
                        Result(id) = -1
                    ElseIf LinkageType = enumLinkageType.StationID AndAlso .SegmentIndex(id) = -1 Then
                        Result(id) = -1
                    Else
                        Dim KeepVal As Double = -1
                        Dim keepsum As Double = 0
                        ' Min and max start at the opposite extremes so the first value replaces
                        ' both; a resolved station always has at least one value.
                        Dim keepmin As Double = Double.MaxValue
                        Dim keepmax As Double = Double.MinValue
                        Dim keeplogsum As Double = 0
                        Dim keeplogCount As Integer = 0
                        Dim stats(0 To 18) As Double
                        Select Case AggregateFunction
                            Case enumAggregateFunction.Min, enumAggregateFunction.Max, enumAggregateFunction.Mean
                                For Each v As Double In dict(id)
                                    keepsum += v
                                    keepmin = Math.Min(keepmin, v)
                                    keepmax = Math.Max(keepmax, v)
                                Next
                            Case enumAggregateFunction.Geomean
                                For Each v As Double In dict(id)
                                    ' Only positive values enter the geometric mean, so 1, 4 and
                                    ' 16 give exp((ln 1 + ln 4 + ln 16) / 3) = 4, and a series
                                    ' with none keeps -1.
                                    If v > 0 Then
                                        keeplogCount += 1
                                        keeplogsum += Math.Log(v)
                                    End If
                                Next
                            Case enumAggregateFunction.Num
                                'No stats calculation needed for this one
                            Case Else
                                ' Remaining functions use the percentile array filled by CalcStats
                                ' from the station's values.
                                CalcStats(dict(id).ToArray, stats)
                        End Select

                        Select Case AggregateFunction
                            Case enumAggregateFunction.Num
                                KeepVal = dict(id).Count
                            Case enumAggregateFunction.Min
                                KeepVal = keepmin
                            Case enumAggregateFunction.Max
                                KeepVal = keepmax
                            Case enumAggregateFunction.Mean
                                If dict(id).Count > 0 Then
                                    KeepVal = keepsum / dict(id).Count
                                End If
                            Case enumAggregateFunction.Geomean
                                If keeplogCount > 0 Then
                                    KeepVal = Math.Exp(keeplogsum / keeplogCount)
                                End If
                            Case enumAggregateFunction.Median
                                ' Each percentile function reads one fixed slot of the stats
                                ' array: 9 for the median, 0 and 1 for Pct5 and Pct10, 4 and 14
                                ' for Pct25 and Pct75, 17 and 18 for Pct90 and Pct95.
                                KeepVal = stats(9)
                            Case enumAggregateFunction.Pct5
                                KeepVal = stats(0)
                            Case enumAggregateFunction.Pct10
                                KeepVal = stats(1)
                            Case enumAggregateFunction.Pct25
                                KeepVal = stats(4)
                            Case enumAggregateFunction.Pct75
                                KeepVal = stats(14)
                            Case enumAggregateFunction.Pct90
                                KeepVal = stats(17)
                            Case enumAggregateFunction.Pct95
                                KeepVal = stats(18)
                        End Select

                        ' The Double result is narrowed to Single when stored.
                        Result(id) = KeepVal
                    End If
                Next
            End If

        End With

        Return Result
    End Function

    ''' <summary>
    ''' Treats PCodeX and PCodeY as x and y components of a vector and returns per station a
    ''' (magnitude, direction) pair, with direction in radians from Math.Atan2; (-1, -1) marks a
    ''' station that cannot be resolved.
    ''' </summary>
    Public Overrides Function GetResults(StationIDList As List(Of String), PCodeX As String, PCodeY As String, MinDate As Date, MaxDate As Date, AggregateFunction As enumAggregateFunction) As Dictionary(Of String, Tuple(Of Single, Single))

        Dim index1 As Integer = mPCodes.IndexOf(PCodeX)
        Dim index2 As Integer = mPCodes.IndexOf(PCodeY)
        ' Unlike the single-variable GetResults, an unknown PCode throws here instead of returning
        ' Nothing.
        If index1 = -1 Or index2 = -1 Then
            Throw New ApplicationException("PCodes were not recognized: " & PCodeX & ", " & PCodeY)
        End If
        If MaxDate < MinDate Then Throw New ApplicationException("BMD requested dates are invalid")

        Dim Result As New Dictionary(Of String, Tuple(Of Single, Single))
        With _BMD2

            'check if all stations are integers
            Dim IsInteger = True
            ' The choice is made for the whole list: {"1","2"} selects 1-based segments 0 and 1,
            ' but a single non-numeric entry such as {"1","A"} makes every ID a segment-name
            ' lookup.
            For Each str As String In StationIDList
                If Not IsNumeric(str) Then
                    IsInteger = False
                    Exit For
                End If
            Next

            'loop through each each moment to find moments within the date range
            Dim index4 As Integer = .MomentIndex(MinDate)
            ' Gives the same step window as the single-variable overload, at least one step long.
            Dim index5 As Integer = Math.Max(index4, .MomentIndex(MaxDate) - 1)           'Subtract 1 to represent the value for the last full timestep instead of the value at the end of the last timestep

            ' Mean, Max and Min are kept off this whole-file path. For Max and Min, the two
            ' component extremes may come from different time steps, so the vector built from them
            ' need not occur at any single step; they go through the steps as a date range does.
            If (MinDate <= mMinDate) And (MaxDate >= mMaxDate) And (AggregateFunction <> enumAggregateFunction.Mean) And (AggregateFunction <> enumAggregateFunction.Max) And (AggregateFunction <> enumAggregateFunction.Min) Then
                'This is a simple situation, we can just return the data at time step 0
                For Each id As String In StationIDList
                    Dim index3 As Integer
                    If IsInteger Then
                        index3 = Val(id) - 1
                    Else
                        index3 = .SegmentIndex(id)
                    End If
                    Dim Mag As Single = -1
                    Dim Dir As Single = -1
                    Dim Min1 As Single
                    Dim Max1 As Single
                    Dim Min2 As Single
                    Dim Max2 As Single
                    If index3 <> -1 AndAlso index3 >= 0 AndAlso index3 <= .NumSegments - 1 Then
                        .MinMaxForSegVar(index3, index1, Min1, Max1)
                        .MinMaxForSegVar(index3, index2, Min2, Max2)
                        Select Case AggregateFunction
                            Case enumAggregateFunction.Max
                                Mag = Math.Sqrt(Max1 ^ 2 + Max2 ^ 2)
                                Dir = Math.Atan2(Max2, Max1)
                            Case enumAggregateFunction.Min
                                Mag = Math.Sqrt(Min1 ^ 2 + Min2 ^ 2)
                                Dir = Math.Atan2(Min2, Min1)
                            Case enumAggregateFunction.Num
                                ' For Num the magnitude slot carries the moment count and
                                ' direction is 0.
                                Mag = .NumMoments
                                Dir = 0
                        End Select
                    End If
                    Result.Add(id, New Tuple(Of Single, Single)(Mag, Dir))
                Next
            ElseIf AggregateFunction = enumAggregateFunction.Num Then
                'A simply valid date range was specified
                For Each id As String In StationIDList
                    Dim index3 As Integer = If(IsInteger, CInt(Val(id) - 1), .SegmentIndex(id))
                    ' The count in the magnitude slot is the number of steps in the window, again
                    ' without reading data.
                    Result.Add(id, If(index3 >= 0 AndAlso index3 <= .NumSegments - 1, New Tuple(Of Single, Single)(index5 - index4 + 1, 0), New Tuple(Of Single, Single)(-1, -1)))
                Next
            Else
                For Each id As String In StationIDList

                    ' Min, Max and Mean are seeded once per ID; Min starts at Single.MaxValue and
                    ' Max at Single.MinValue so the first step always replaces the seed.
                    If Not Result.ContainsKey(id) Then
                        'Is it the first time encountering this location?
                        Select Case AggregateFunction
                            Case enumAggregateFunction.Min
                                Result.Add(id, New Tuple(Of Single, Single)(Single.MaxValue, 0))
                            Case enumAggregateFunction.Max
                                Result.Add(id, New Tuple(Of Single, Single)(Single.MinValue, 0))
                            Case enumAggregateFunction.Mean
                                Result.Add(id, New Tuple(Of Single, Single)(0, 0))
                        End Select
                    End If

                    Dim index3 As Integer
                    If IsInteger Then
                        index3 = Val(id) - 1
                    Else
                        index3 = .SegmentIndex(id)
                    End If

                    If index3 <> -1 AndAlso index3 >= 0 AndAlso index3 <= .NumSegments - 1 Then

                        ' Unlike the single-variable path, this reads each station's full series
                        ' once per component and then indexes the window.
                        Dim field1() As Single = .DataOverTime(index3, index1)
                        Dim field2() As Single = .DataOverTime(index3, index2)

                        For i As Integer = index4 To index5
                            Dim x As Single = field1(i)
                            Dim y As Single = field2(i)
                            Dim M As Single = Math.Sqrt(x * x + y * y)
                            Dim D As Single = Math.Atan2(y, x)

                            Select Case AggregateFunction
                                Case enumAggregateFunction.Min
                                    ' The strict comparison keeps the earliest step when several
                                    ' share the extreme magnitude, and the stored direction is
                                    ' that step's own.
                                    If M < Result(id).Item1 Then
                                        Result(id) = New Tuple(Of Single, Single)(M, D)
                                    End If
                                Case enumAggregateFunction.Max
                                    If M > Result(id).Item1 Then
                                        Result(id) = New Tuple(Of Single, Single)(M, D)
                                    End If
                                Case enumAggregateFunction.Mean
                                    ' Mean accumulates the raw x and y sums in the tuple's two
                                    ' slots; they become magnitude and direction only after the
                                    ' loop.
                                    Result(id) = New Tuple(Of Single, Single)(Result(id).Item1 + x, Result(id).Item2 + y)
                            End Select
                        Next
                    End If
                Next

                'For mean, divide by the number of timesteps to get the average
                For Each str As String In StationIDList
                    ' IDs that could not be resolved are overwritten with (-1, -1) here, whatever
                    ' was seeded for them.
                    If Result.ContainsKey(str) Then
                        If IsInteger AndAlso (CInt(Val(str) - 1) < 0 OrElse CInt(Val(str) - 1) > .NumSegments - 1) Then
                            Result(str) = New Tuple(Of Single, Single)(-1, -1)
                        ElseIf Not IsInteger AndAlso .SegmentIndex(str) = -1 Then
                            Result(str) = New Tuple(Of Single, Single)(-1, -1)
                        ElseIf AggregateFunction = enumAggregateFunction.Mean Then
                            Dim x As Single = Result(str).Item1
                            Dim y As Single = Result(str).Item2
                            ' This is the mean vector, not the mean magnitude: steps (1,0) and
                            ' (0,1) sum to (1,1), giving sqrt(2)/2 ≈ 0.707 and direction π/4,
                            ' whereas their magnitudes average 1.
                            Dim M As Single = Math.Sqrt(x ^ 2 + y ^ 2) / (index5 - index4 + 1)
                            Dim D As Single = Math.Atan2(y, x)
                            Result(str) = New Tuple(Of Single, Single)(M, D)
                        End If
                    End If
                Next
            End If

        End With

        Return Result
    End Function

    Public Overrides ReadOnly Property Layers() As List(Of Integer)
        'Returns the sorted list of valid Z locations for the 3rd dimension of the file/database
        Get
            Dim result As New List(Of Integer)
            With BMD2
                For i As Integer = 0 To .NumSegments - 1
                    Dim md As Dictionary(Of String, String) = .SegmentMetaData(i)
                    Dim strK As String = ""
                    ' A "K" metadata entry takes priority; Val turns a non-numeric K into 0, which
                    ' then counts as layer 0.
                    If md.ContainsKey("K") Then
                        strK = Val(md.Item("K"))
                    Else
                        ' Without metadata, the segment name is split on "K=" and the text after
                        ' it is read with Val, so a name ending "K=3" yields layer 3; a name that
                        ' does not split into exactly two parts adds no layer.
                        Dim ijk() As String = .SegmentName(i).SplitString("K=", True, True)
                        If ijk.Length = 2 Then
                            strK = Val(ijk(1))
                        End If
                    End If

                    If strK <> "" Then
                        If Not result.Contains(CInt(strK)) Then result.Add(CInt(strK))
                    End If
                Next
            End With
            ' Layers are distinct and returned in ascending order.
            result.Sort()
            Return result
        End Get
    End Property

    Public Overrides Function Dates() As List(Of Date)
        Dim result As New List(Of Date)
        ' The moments are placed in a new List, so the caller gets a separate list from the
        ' reader's Moments.
        result.AddRange(BMD2.Moments)
        Return result
    End Function

    ''' <summary>
    ''' The base class is closed before the file itself, and the flag is cleared last.
    ''' </summary>
    Public Overrides Sub Close()
        MyBase.Close()
        _BMD2.Close()
        Me.IsFileOpen = False
    End Sub

    Private Property IsFileOpen As Boolean
        Get
            Return _IsFileOpen
        End Get
        Set(value As Boolean)
            _IsFileOpen = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this to False closes the file at once; setting it to True changes only the flag.
    ''' </summary>
    Property KeepFileOpen As Boolean
        Get
            Return _KeepFileOpen
        End Get
        Set(value As Boolean)
            _KeepFileOpen = value
            If Not _KeepFileOpen Then
                Me.Close()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the file was closed and opened again under FileName. With
    ''' KeepFileOpen on and the file already open, it returns False and does nothing.
    ''' </summary>
    Function Reopen() As Boolean
        If KeepFileOpen Then
            If IsFileOpen Then
                Return False
            End If
        Else
            If IsFileOpen Then
                ' With KeepFileOpen off, the caller must have closed the file first; reopening an
                ' open file throws.
                Throw New IO.IOException("Tried to reopen BMD file that had not been closed")
            End If
        End If
        ' AndAlso skips Open when Close fails, and either failure leaves the file marked closed.
        If _BMD2.Close() AndAlso _BMD2.Open(FileName, False) Then
            Me.IsFileOpen = True
            Return True
        Else
            Me.IsFileOpen = False
            Return False
        End If
    End Function

End Class
