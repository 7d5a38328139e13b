Imports System.IO
Imports System.Text

Public Class clsDataEFDC : Inherits clsDataText

    Private _CalendarYear As Integer = 2000

    Public Overrides Sub Initialize(_Filename As String)
        mDataType = enumDataType.EFDC
        Open(_Filename)
    End Sub

    Public Property CalendarYear As Integer
        Get
            Return _CalendarYear
        End Get
        Set(value As Integer)
            _CalendarYear = value
        End Set
    End Property

    Private Sub Open(_Filename As String)
        mFilename = _Filename
        mRecordNum = -1

        If sr IsNot Nothing Then sr.Close() : sr.Dispose()
        sr = New StreamReader(mFilename, Encoding.UTF8, False, cBufferSize)
        mFileLength = sr.BaseStream.Length
        mDelimiters = " "

        'Initialize field names
        mFieldNames.Clear()
        mLastLineRead = sr.ReadLine()
        Dim fieldNameArray As String() = mLastLineRead.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        ' Add (I, J, Layer,) Hour + Constituent Names
        mFieldNames.Add("Station_ID")
        mFieldNames.Add("Date_Time")
        ' Header tokens 0 to 4 are replaced by the two fixed names above.
        For i As Integer = 5 To fieldNameArray.Length - 1
            mFieldNames.Add(fieldNameArray(i))
        Next
        ' Add % LEW and Depth of Selected Layer
        mFieldNames.Add("LEW_Pct")
        mFieldNames.Add("Depth_M")
    End Sub

    Public Overrides Function Read() As Boolean
        Do
            'Get records until we find the one we want
            If sr.EndOfStream Then Return (False)

            'Get next record
            mLastLineRead = sr.ReadLine
            mItems.Clear()
            Dim fields As String() = mLastLineRead.Split(mDelimiters.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            ' A line with fewer than four tokens ends reading instead of being skipped.
            If (fields.Length < 4) Then Return (False)
            ' Padding keeps IDs in one form, e.g. tokens 12, 34, 3 give "Lyr= 3; I= 12; J= 34", so
            ' they match mActiveStationID exactly.
            mItems.Add($"Lyr={fields(2),2}; I={fields(0),3}; J={fields(1),3}")
            ' Calculate dates/times
            Dim dt As New Date(_CalendarYear, 1, 1)
            ' Token 3 is a fractional day count from January 1 of CalendarYear, e.g. 1.5 in 2000
            ' gives January 2, 12:00.
            dt = dt.AddDays(fields(3)) ' for proper conversion, fractional days need to be applied without regard to hour or minute
            ' Seconds above 30 round up a minute, e.g. 10:14:45 becomes 10:15:00 and 10:14:30
            ' becomes 10:14:00.
            dt = New Date(dt.Year, dt.Month, dt.Day, dt.Hour, dt.Minute, 0).AddMinutes(IIf(dt.Second > 30, 1, 0))
            ' force times to whole minutes (x:xx:00)
            mItems.Add(dt.ToString("MM/dd/yyyy HH:mm:ss"))
            For i As Integer = 4 To fields.Length - 1
                mItems.Add(fields(i))
            Next
            ' Add % LEW and Depth of Selected Layer
            mItems.Add(fields(0))
            mItems.Add(fields(2))

            ' Rows of other stations are skipped while a station filter is set.
            If mActiveStationIDSet AndAlso (mItems(0) <> mActiveStationID) Then
                ' do nothing
            Else
                Return (True)
            End If
        Loop

    End Function

    Public Overrides Sub Reopen(_Delimiters As String, _HasHeaders As Boolean)
        Open(mFilename)
    End Sub

    Public Overrides Sub Rewind()
        mRecordNum = -1
        Open(mFilename)
    End Sub

End Class
