' Reads one regular-interval time series from a DSS file through external routines that work on
' numbered file units, and exposes it as date/result records. Setting ActiveTable to a
' slash-separated DSS pathname drives everything. getData opens a message file on unit 10, opens
' the DSS file, confirms the record type is "RTS", pulls the values and builds one timestamp per
' value, then closes both files. The setter then takes the station and parameter code from the
' pathname and records the date range. Read walks the loaded arrays, skipping values at or below
' -900, and GetDataTable drains Read into a table. Initialize throws after setting the data type,
' so initialization never completes.
Option Strict Off
Public Class clsDataDSS
    Inherits clsData

    Private mDescription As String
    Private mUnits As String
    ''' <summary>
    ''' Parallel arrays filled by getData: element i of mDate_Time is the timestamp of mResult(i).
    ''' </summary>
    Private mDate_Time() As Date
    Private mResult() As Single

    Private Const PartA As Short = 1
    Private Const PartB As Short = 2
    Private Const PartC As Short = 3
    Private Const PartD As Short = 4
    Private Const PartE As Short = 5
    Private Const PartF As Short = 6

    Private Sub getData(ByVal DataPath As String)
        Dim Filename, MessageFilename As String
        Dim istat, nvalue As Integer
        ' Element 1 is passed by reference to every Z routine for open, type check, read and
        ' close, so the same element must be used throughout one session.
        Dim iinflg(600) As Integer
        Dim startDate As Date
        Dim frequency As String
        Dim timeInterval As Single
        Dim badcommand As Boolean

        Dim ErrString As String = ""

        Filename = mFilename
        MessageFilename = Filename & ".msg"

        Dim part_a As String

        'Open MessageFile
        istat = FORTRANOPENFILE(MessageFilename, Len(MessageFilename), 10)
        ' The message file on unit 10 must open first, and every later exit path closes unit 10
        ' with FORTRANCLOSEFILE(10).
        If (istat <> 0) Then
            'Error opening message file
            Throw New System.IO.FileNotFoundException("Unable to create message file: " & Trim(MessageFilename) & "; operation aborted.")
        End If

        'Silence messaging from DSS
        Call ZSET("MUNIT", 5, " ", 1, 10)

        'Open DSS File
        Call ZOPEN(iinflg(1), Filename, Len(Filename), istat)
        ' Negative codes are specific open failures and any positive code is a language-level open
        ' error; each leads to the exception below after the message unit is closed.
        Select Case istat
            Case = 0
                'Success, continue on
            Case = -1
                ErrString = "Unable to create DSS file"
            Case = -2
                ErrString = "Unable to connect to DSS file"
            Case = -3
                ErrString = "Incompatible DSS version"
            Case = -10
                ErrString = "No DSS file name was provided"
            Case > 0
                ErrString = "Error executing FORTRAN open statement"
        End Select

        If (istat <> 0) Then
            Call FORTRANCLOSEFILE(10)
            Throw New System.IO.IOException(ErrString & ": " & Trim(Filename) & "; operation aborted.")
        End If

        'PathName
        Dim Type_ = New FixedLengthString(20)
        Dim lexist, badinput As Integer
        Dim nvals, iofset As Integer
        mUnits = ""

        badcommand = False
        Dim cDate_ = New FixedLengthString(12) 'character*12
        Dim cTime = New FixedLengthString(4) 'character*4
        Dim mUnit = New FixedLengthString(8) 'character*8
        Dim pType = New FixedLengthString(8) 'character*8

        ' ****  Dss HERE determine datatype and whether to retrieve paired or
        ' regular-interval time series data.

        part_a = DataPath
        ' ZDTYPE reports the record type in Type_ and the number of values in nvalue, which sizes
        ' both result arrays.
        Call ZDTYPE(iinflg(1), part_a, Len(part_a), nvalue, lexist, Type_.Value, Len(Type_.Value), badinput)

        'check to see if data are regular-interval time series
        If Trim(Type_.Value) <> "RTS" Then
            badcommand = True
        Else
            ' The pathname is split on "/", so "/A/STA1/FLOW/01JAN2000/1HOUR/F/" has an empty
            ' element 0 and gives the start date "01JAN2000" at index 4; index 5, used below, is
            ' the interval part.
            cDate_.Value = part_a.Split("/")(4)
            cTime.Value = "0000"

            'Retrieve regular-interval data
            nvals = nvalue
            ReDim mResult(nvals - 1)
            ' mResult(0) is passed by reference so the routine fills the whole array; iofset
            ' returns the first value's offset from the start time, which is added below as
            ' minutes.
            Call ZRRTS(iinflg(1), part_a, Len(part_a), cDate_.Value, Len(cDate_.Value), cTime.Value, Len(cTime.Value), nvals, mResult(0), mUnit.Value, Len(mUnit.Value), pType.Value, Len(pType.Value), iofset, istat)

            'Check for error
            Select Case istat
                Case = 11
                    ErrString = "No values were requested"
                Case = 12
                    ErrString = "Non-standard time interval in 'E' part of pathname"
                Case = 15
                    ErrString = "Starting date or time not recognized"
                Case = 20
                    ErrString = "Data not recognized as regular-interval time series"
                Case = 24
                    ErrString = "Pathname given does not meet regular-interval time series conventions"
                Case = 53
                    ErrString = "The data could not be uncompressed"
            End Select

            ' Status codes 1 to 10 are not treated as fatal, and the read continues.
            If istat > 10 Then 'fatal error
                Call ZCLOSE(iinflg(1))
                Call FORTRANCLOSEFILE(10)
                Throw New System.IO.InvalidDataException(ErrString & ": " & Trim(part_a) & "; operation aborted.")
            End If

            ReDim mDate_Time(nvalue - 1)
            ' The date text is rebuilt as day, month abbreviation and year ("01 JAN 2000") for
            ' parsing, and iofset is converted from minutes to days: an offset of 60 adds 60/60/24
            ' ≈ 0.0417 day.
            startDate = Date.FromOADate(MyCDate(cDate_.Value.Substring(0, 2) & " " & cDate_.Value.Substring(2, 3) & " " & cDate_.Value.Substring(5)).ToOADate() + iofset / 60 / 24)
            frequency = part_a.Split("/")(5)
            ' The interval is converted to days from the numeric prefix of the E part: "15MIN"
            ' gives 15/60/24, "1HOUR" gives 1/24 and "1WEEK" gives 7, while months count as 30
            ' days and years as 365.
            If frequency.EndsWith("MIN") Then
                timeInterval = CSng(Val(frequency.Substring(0, Len(frequency) - 3)) / 60 / 24)
            ElseIf frequency.EndsWith("HOUR") Then
                timeInterval = CSng(Val(frequency.Substring(0, Len(frequency) - 4)) / 24)
            ElseIf frequency.EndsWith("DAY") Then
                timeInterval = CSng(Val(frequency.Substring(0, Len(frequency) - 3)))
            ElseIf frequency.EndsWith("WEEK") Then
                timeInterval = CSng(Val(frequency.Substring(0, Len(frequency) - 4)) * 7)
            ElseIf frequency.EndsWith("MON") Then
                timeInterval = CSng(Val(frequency.Substring(0, Len(frequency) - 3)) * 30)
            ElseIf frequency.EndsWith("YEAR") Then
                timeInterval = CSng(Val(frequency.Substring(0, Len(frequency) - 4)) * 365)
            Else
                Call ZCLOSE(iinflg(1))
                Call FORTRANCLOSEFILE(10)
                Throw New System.IO.InvalidDataException("Invalid time interval: " & frequency)
            End If
            For i As Integer = 0 To nvals - 1
                ' Each timestamp is the start plus i intervals, passed through RoundDateTime; with
                ' an interval of 1/24, record 3 falls at start + 0.125 day, which is 03:00 when
                ' the start is midnight.
                mDate_Time(i) = RoundDateTime(Date.FromOADate(startDate.ToOADate() + Date.FromOADate(i * timeInterval).ToOADate()))
            Next
            mUnits = mUnit.Value
        End If

        Call ZCLOSE(iinflg(1))
        Call FORTRANCLOSEFILE(10)

        ' Both files are closed before this check, so a non-RTS path does not leave units open.
        If badcommand Then Throw New System.IO.InvalidDataException("The selected data path does not contain Regular Time Series data.")
    End Sub

    Private Function getCatalog() As Boolean
        Dim Filename, MessageFilename As String
        Dim istat As Integer
        Dim iinflg(600) As Integer
        Dim iouflg, kpntr, kplen As Integer
        Dim catStatus, catUnit As Integer

        Filename = mFilename
        MessageFilename = Filename & ".msg"

        'Open MessageFile
        istat = FORTRANOPENFILE(MessageFilename, Len(MessageFilename), 10)
        Call ZSET("MUNIT", 5, " ", 1, 10)

        'Open DSS File -- VMS:
        Call ZOPEN(iinflg(1), Filename, Len(Filename), istat)

        'catalog
        Dim cfile = New FixedLengthString(132)
        cfile.Value = Filename
        Dim jlen = Len(Trim(cfile.Value))
        Dim iopen = 12 'open catalog
        Dim iabbr = -1
        Dim npath As Integer = 0
        Dim ifseen As Integer = 0
        Call ZOPNCA(cfile.Value, jlen, iopen, iabbr, iouflg, kpntr, npath, ifseen, kplen, catStatus, catUnit)

        'Check the result
        If (iouflg <> -1) Then
            Throw New System.IO.FileLoadException("Unable to open catalog: " & Filename & "; operation aborted.")
        End If

        Dim cpart = New FixedLengthString(120)
        Dim icol As Integer = 0
        'Get first path
        cpart.Value = " "
        Dim jplen = Len(cpart.Value)
        Dim iposd = -1
        Dim ipose = -1
        Call ZCAT(iinflg(1), iopen, npath, icol, cpart.Value, jplen, iposd, ipose, catStatus, catUnit)

        'close catalog
        Call FORTRANCLOSEFILE(iopen)
        If kplen <> 0 Then
            Call FORTRANCLOSEFILE(npath)
        End If

        'close dss file
        Call ZCLOSE(iinflg(1))
        Call FORTRANCLOSEFILE(10)
    End Function

    Public Overrides Sub Initialize(_Filename As String)
        MyBase.Initialize(_Filename)
        mDataType = enumDataType.DSS
        Throw New ApplicationException("Starting with WRDB 7.0 support for DSS files has been removed because the Corps of Engineers has not published a 64-bit version of their library.")
    End Sub

    'read the next record from the file
    Public Overrides Function Read() As Boolean
        Do
            If Not MyBase.Read() Then Return False
            ' Reading ends once the record number passes the last loaded value.
            If mRecordNum > mResult.Length - 1 Then Return False

            mItems.Clear()
            mItems.Add(mDate_Time(mRecordNum).ToString(MyDateTimeFormat))
            mItems.Add(CStr(mResult(mRecordNum)))
            ' Values at or below -900 are skipped by looping to the next record, so every returned
            ' record has a result above -900.
            If mResult(mRecordNum) > -900 Then Return True
        Loop
    End Function

    Public Overrides Function GetDataTable(StationID As String, PCode As String) As DataTable
        Dim dt As DataTable = SetupDataTable(enumDataTableColumns.Date_Result)
        While Read()
            dt.Rows.Add(mItems(0), mItems(1))
        End While
        Return dt
    End Function

    ''' <summary>
    ''' Setting this property loads the data. getData runs before the station and parameter lists
    ''' are rebuilt, so a failed load throws and leaves the previous lists in place.
    ''' </summary>
    Public Overrides Property ActiveTable As String
        Get
            Return MyBase.ActiveTable
        End Get
        Set(value As String)
            MyBase.ActiveTable = value
            getData(value)
            mStationIDs.Clear()
            ' Element 2 of the split pathname is the B part (station) and element 3 is the C part
            ' (parameter code).
            mStationIDs.Add(ActiveTable.Split("/")(2))
            mPCodes.Clear()
            mPCodes.Add(ActiveTable.Split("/")(3))

            ' The range comes from the first and last generated timestamps, which getData produces
            ' in ascending order.
            mMinDate = mDate_Time(0)
            mMaxDate = mDate_Time(mDate_Time.Length - 1)
        End Set
    End Property

    Public Overrides Function PercentComplete() As Double
        ' Divides by the last index rather than the count: with 11 values, record 5 gives 5 * 100
        ' / 10 = 50.
        Return mRecordNum * 100 / (mResult.Length - 1)
    End Function

End Class
