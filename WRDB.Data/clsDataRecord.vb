''' <summary>
''' Holds one measurement row (station, date and time, parameter code, result, and assorted codes)
''' in untyped public fields. It is built either from named arguments with optional extras or from a
''' positional value array. Clone rebuilds a copy through the named-argument constructor. ToString
''' joins five key fields with semicolons. CompareTo orders records by DateTime, so a sorted list
''' comes out in time order.
''' </summary>
Public Class clsDataRecord
    Implements IComparable(Of clsDataRecord)

    Public RecID
    Public StationID
    Public DateTime
    Public PCode
    Public LEWPct
    Public DepthM
    Public CCode
    Public LCode, SCode, QCode
    Public Agency, RCode
    Public Result
    Public Validated
    Public Owner
    Public TrackID
    Public CreateUpdate
    Public PQual, Units, Sample_ID, Sample_Type, Test_Type, Comment
    Public Tag
    ''' <summary>The value a missing Result, LEWPct or DepthM holds (the constructors store Single.MinValue).</summary>
    Public Const MinValue As Single = Single.MinValue
    Sub New()
    End Sub

    Public Sub New(_StationID, _DateTime, _PCode, _Result, Optional _CCode = Nothing, Optional _RCode = Nothing, _
                   Optional _LEWPct = Nothing, Optional _DepthM = Nothing, Optional _Agency = Nothing, _
                    Optional _Validated = Nothing, Optional _TrackID = Nothing, _
                    Optional _LCode = Nothing, Optional _SCode = Nothing, Optional _QCode = Nothing, _
                   Optional _Owner = Nothing, Optional _CreateUpdate = Nothing, _
                   Optional _PQual = Nothing, Optional _Units = Nothing, Optional _Sample_ID = Nothing, _
                   Optional _Sample_Type = Nothing, Optional _Test_Type = Nothing, Optional _Comment = Nothing)

        ' RecID comes from no argument and is always set to Integer.MinValue here. Copies made by
        ' Clone therefore lose the source's RecID.
        RecID = Integer.MinValue
        StationID = TestNull(_StationID)
        DateTime = TestNull(_DateTime)
        PCode = TestNull(_PCode)
        ' Each TestNull call's second argument is the fallback stored for a missing value, as with
        ' the numeric fields here.
        LEWPct = TestNull(_LEWPct, Single.MinValue)
        DepthM = TestNull(_DepthM, Single.MinValue)
        CCode = TestNull(_CCode)
        Agency = TestNull(_Agency)
        RCode = TestNull(_RCode)
        Result = TestNull(_Result, Single.MinValue)
        Validated = TestNull(_Validated)
        TrackID = TestNull(_TrackID)
        LCode = TestNull(_LCode)
        SCode = TestNull(_SCode)
        QCode = TestNull(_QCode)
        ' A missing Owner falls back to ApplicationSettings.UserName, and a missing CreateUpdate
        ' falls back to the moment of construction.
        Owner = TestNull(_Owner, ApplicationSettings.UserName)
        CreateUpdate = TestNull(_CreateUpdate, Now)

        PQual = TestNull(_PQual)
        Units = TestNull(_Units)
        Sample_ID = TestNull(_Sample_ID)
        Sample_Type = TestNull(_Sample_Type)
        Test_Type = TestNull(_Test_Type)
        Comment = TestNull(_Comment)
    End Sub
    ''' <summary>
    ''' Values are read by position, and the order differs from the other constructor's parameters.
    ''' Indices 0 to 16 are RecID, StationID, DateTime, PCode, CCode, LCode, SCode, QCode, Result,
    ''' RCode, LEWPct, DepthM, Agency, Validated, Owner, TrackID and CreateUpdate, so at least 17
    ''' values are needed.
    ''' </summary>
    Public Sub New(ByVal SelectValues())
        Dim a As Integer
        a = 0
        RecID = TestNull(SelectValues(a), Integer.MinValue) : a += 1
        StationID = TestNull(SelectValues(a)) : a += 1
        DateTime = TestNull(SelectValues(a)) : a += 1
        PCode = TestNull(SelectValues(a)) : a += 1
        CCode = TestNull(SelectValues(a)) : a += 1
        LCode = TestNull(SelectValues(a)) : a += 1
        SCode = TestNull(SelectValues(a)) : a += 1
        QCode = TestNull(SelectValues(a)) : a += 1
        Result = TestNull(SelectValues(a), Single.MinValue) : a += 1
        RCode = TestNull(SelectValues(a)) : a += 1
        LEWPct = TestNull(SelectValues(a), Single.MinValue) : a += 1
        DepthM = TestNull(SelectValues(a), Single.MinValue) : a += 1
        Agency = TestNull(SelectValues(a)) : a += 1
        Validated = TestNull(SelectValues(a)) : a += 1
        Owner = TestNull(SelectValues(a)) : a += 1
        TrackID = TestNull(SelectValues(a)) : a += 1
        CreateUpdate = TestNull(SelectValues(a), Now) : a += 1
        ' Only when more than 17 values are supplied are indices 17 to 22 read into PQual through
        ' Comment. With exactly 17 values, those six fields stay Nothing.
        If SelectValues.Count > 17 Then
            PQual = TestNull(SelectValues(a)) : a += 1
            Units = TestNull(SelectValues(a)) : a += 1
            Sample_ID = TestNull(SelectValues(a)) : a += 1
            Sample_Type = TestNull(SelectValues(a)) : a += 1
            Test_Type = TestNull(SelectValues(a)) : a += 1
            Comment = TestNull(SelectValues(a)) : a += 1
        End If
    End Sub
    ''' <summary>
    ''' Tag is not passed on, and RecID is reset by the constructor.
    ''' </summary>
    Public Function Clone() As clsDataRecord
        Return New clsDataRecord(StationID, DateTime, PCode, Result, CCode, RCode, LEWPct, DepthM, Agency, Validated, _
                                 TrackID, LCode, SCode, QCode, Owner, CreateUpdate, PQual, Units, Sample_ID, Sample_Type, Test_Type, Comment)
    End Function
    ''' <summary>
    ''' Missing fields print as &lt;Null&gt;, except RCode, which prints empty. A record with RCode
    ''' missing and result 1.5 therefore ends in ";;1.5".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0};{1};{2};{3};{4}", TestNull(StationID, "<Null>"), TestNull(DateTime, "<Null>"), TestNull(PCode, "<Null>"), TestNull(RCode, ""), TestNull(Result, "<Null>"))
    End Function

    ''' <summary>
    ''' Only DateTime is compared. A record whose DateTime is Nothing converts to Date's default
    ''' value and sorts before all real dates.
    ''' </summary>
    Public Function CompareTo(other As clsDataRecord) As Integer Implements IComparable(Of clsDataRecord).CompareTo
        Return Date.Compare(CType(DateTime, Date), CType(other.DateTime, Date))
    End Function
End Class
