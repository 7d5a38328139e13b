' Reads and writes model results stored as one Single for each variable, segment and time step.
' Initialize opens an existing file by reading its header, names, times and per-segment extremes,
' then either leaves the stream open for random reads of frames or, with InRam, loads every frame
' into _Data. A new file is sized through the Num properties and filled through the Value setters
' into a buffer that starts as all NaN. It reaches disk only when Close (called directly, by
' Dispose or by the next Initialize) runs WriteFile, which also computes the extremes. Every value
' lookup goes through Offset and then ReadSingles, which reads from _Data when it is present and
' from the stream otherwise.
Imports System.IO

''' <summary>
''' Binary Modeling Data (BMD) file: model results as Single values for every time step, segment and variable.
''' Layout: "BMD1", base year, segment/variable/time counts (Int32); segment names; variable names and units; times (Double days
''' from January 1 of the base year); one frame per time step of NumSegments × NumVars Singles (missing values are NaN); then the
''' minimum and maximum of each variable in each segment.
''' A new file is built in memory and written by Close.
''' </summary>
Public Class clsBMD
    Implements IDisposable

    Private Const Signature As String = "BMD1"

    Private _FileName As String = ""
    Private _IsNew As Boolean
    Private _BaseYear As Integer = 1970
    Private _InRam As Boolean
    Private _NumSegments, _NumVars, _NumTimes As Integer
    Private _SegmentNames() As String = {}
    Private _VarNames() As String = {}
    Private _VarUnits() As String = {}
    Private _Times() As Date = {}
    Private _Data() As Single = Nothing 'frames in memory (InRam or a new file)
    ''' <summary>
    ''' Indexed (variable, segment) and filled only by ReadHeader from the end of an existing file,
    ''' so they reflect the file as opened, not values set later.
    ''' </summary>
    Private _SegMin(,), _SegMax(,) As Single
    ''' <summary>
    ''' Byte position of the first frame; the header length depends on the name strings, so frames
    ''' are always located relative to this.
    ''' </summary>
    Private _DataOffset As Long
    Private _fs As FileStream
    Private _br As BinaryReader

    Public Property BypassBoundsChecking As Boolean
    ''' <summary>When False, the file is closed by callers after each use and reopened with Reopen.</summary>
    Public Property KeepFileOpen As Boolean = True

    Public Sub New()
    End Sub

    Public Sub New(FileName As String, CreateNew As Boolean, BaseYear As Integer, InRam As Boolean, NumSegments As Integer, NumVars As Integer, NumTimes As Integer)
        Initialize(FileName, CreateNew, BaseYear, InRam, NumSegments, NumVars, NumTimes)
    End Sub

    ''' <summary>Opens the file (or starts a new one with the given sizes); Caller names the calling routine in error messages.</summary>
    Public Sub Initialize(FileName As String, CreateNew As Boolean, BaseYear As Integer, InRam As Boolean, NumSegments As Integer, NumVars As Integer, NumTimes As Integer,
                          Optional Caller As String = "")
        ' Closing first writes any pending new file and releases the old stream before the fields
        ' below are overwritten.
        Close()
        _FileName = FileName
        _IsNew = CreateNew
        _BaseYear = BaseYear
        _InRam = InRam
        ' For a new file the setters size the name, unit and time arrays; nothing touches the disk
        ' until Close.
        If CreateNew Then
            Me.NumSegments = NumSegments
            Me.NumVars = NumVars
            Me.NumTimes = NumTimes
        Else
            Try
                ReadHeader()
            Catch ex As Exception
                Close()
                ' The stream is closed before rethrowing, so a failed open leaves no file handle
                ' held.
                Throw New IOException($"Unable to read the BMD file {FileName}{If(Caller = "", "", $" ({Caller})")}: {ex.Message}", ex)
            End Try
        End If
    End Sub

    Private Sub ReadHeader()
        _fs = New FileStream(_FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
        _br = New BinaryReader(_fs, Text.Encoding.UTF8)
        ' The signature is read as four UTF-8 characters, matching WriteFile's Write of the
        ' character array.
        If New String(_br.ReadChars(4)) <> Signature Then Throw New InvalidDataException("The file is not a BMD file.")
        _BaseYear = _br.ReadInt32
        _NumSegments = _br.ReadInt32
        _NumVars = _br.ReadInt32
        _NumTimes = _br.ReadInt32
        ' A count of 0 gives an upper bound of -1, which makes an empty array, so the loops below
        ' simply do nothing.
        ReDim _SegmentNames(_NumSegments - 1), _VarNames(_NumVars - 1), _VarUnits(_NumVars - 1), _Times(_NumTimes - 1)
        For s = 0 To _NumSegments - 1 : _SegmentNames(s) = _br.ReadString : Next
        For v = 0 To _NumVars - 1
            _VarNames(v) = _br.ReadString
            _VarUnits(v) = _br.ReadString
        Next
        Dim t0 As New Date(_BaseYear, 1, 1)
        ' Each time is a Double count of days from January 1 of the base year; with base year
        ' 2000, a stored 31.5 becomes February 1, 2000 at noon.
        For t = 0 To _NumTimes - 1 : _Times(t) = t0.AddDays(_br.ReadDouble) : Next
        _DataOffset = _fs.Position
        ' This skips the frames to reach the extremes; with 3 segments, 2 variables and 100 times
        ' that is 6 × 4 × 100 = 2400 bytes. CLng keeps the product in Long.
        _fs.Position = _DataOffset + CLng(FrameSize) * 4 * _NumTimes
        ReDim _SegMin(_NumVars - 1, _NumSegments - 1), _SegMax(_NumVars - 1, _NumSegments - 1)
        For v = 0 To _NumVars - 1
            For s = 0 To _NumSegments - 1
                _SegMin(v, s) = _br.ReadSingle
                _SegMax(v, s) = _br.ReadSingle
            Next
        Next
        ' This is cleared so that a re-read never serves frames left over from an earlier file or
        ' state.
        _Data = Nothing
        If _InRam Then LoadData()
    End Sub

    Private Sub LoadData()
        ' All frames are read as one byte block and copied straight into the Single array, so the
        ' buffer holds exactly FrameSize × NumTimes values.
        ReDim _Data(FrameSize * _NumTimes - 1)
        _fs.Position = _DataOffset
        Dim bytes As Byte() = _br.ReadBytes(_Data.Length * 4)
        Buffer.BlockCopy(bytes, 0, _Data, 0, bytes.Length)
    End Sub

    ''' <summary>Opens the file again after Close (the arguments name the caller for error messages).</summary>
    Public Sub Reopen(Optional Caller As String = "", Optional SourceFile As String = "", Optional SourceLine As Integer = 0)
        ' A new file exists only in memory until Close writes it, and an open stream needs
        ' nothing, so both cases return at once.
        If _fs IsNot Nothing OrElse _IsNew Then Exit Sub
        ' This rereads the whole header and reloads the frames when InRam is set.
        Initialize(_FileName, False, _BaseYear, _InRam, 0, 0, 0, Caller)
    End Sub

    ''' <summary>Writes a new file; closes the file of an existing one.</summary>
    Public Sub Close()
        If _IsNew AndAlso _FileName <> "" Then
            WriteFile()
            ' Cleared after writing so that a later Close, Dispose or Initialize does not write
            ' the file again.
            _IsNew = False
        End If
        If _br IsNot Nothing Then _br.Dispose()
        If _fs IsNot Nothing Then _fs.Dispose()
        _br = Nothing
        _fs = Nothing
    End Sub

    Private Sub WriteFile()
        EnsureData()
        ' FileMode.Create replaces any file already at the path.
        Using bw As New BinaryWriter(New FileStream(_FileName, FileMode.Create, FileAccess.Write), Text.Encoding.UTF8)
            bw.Write(Signature.ToCharArray)
            bw.Write(_BaseYear)
            bw.Write(_NumSegments)
            bw.Write(_NumVars)
            bw.Write(_NumTimes)
            ' Names never assigned stay Nothing after ReDim Preserve and are written as empty
            ' strings.
            For s = 0 To _NumSegments - 1 : bw.Write(If(_SegmentNames(s), "")) : Next
            For v = 0 To _NumVars - 1
                bw.Write(If(_VarNames(v), ""))
                bw.Write(If(_VarUnits(v), ""))
            Next
            Dim t0 As New Date(_BaseYear, 1, 1)
            For t = 0 To _NumTimes - 1 : bw.Write(_Times(t).Subtract(t0).TotalDays) : Next
            Dim bytes(_Data.Length * 4 - 1) As Byte
            Buffer.BlockCopy(_Data, 0, bytes, 0, bytes.Length)
            bw.Write(bytes)
            For v = 0 To _NumVars - 1
                For s = 0 To _NumSegments - 1
                    ' NaN values are skipped, so values NaN, 3, 1 give a minimum of 1 and a
                    ' maximum of 3; a segment with no values at all stores NaN for both.
                    Dim mn As Single = Single.NaN, mx As Single = Single.NaN
                    For t = 0 To _NumTimes - 1
                        Dim x As Single = _Data(Offset(v, s, t))
                        If Single.IsNaN(x) Then Continue For
                        If Single.IsNaN(mn) OrElse x < mn Then mn = x
                        If Single.IsNaN(mx) OrElse x > mx Then mx = x
                    Next
                    bw.Write(mn)
                    bw.Write(mx)
                Next
            Next
        End Using
    End Sub

    Private ReadOnly Property FrameSize As Integer
        Get
            Return _NumSegments * _NumVars
        End Get
    End Property

    Private Function Offset(VarNum As Integer, SegNum As Integer, TimeNum As Integer) As Integer
        If Not BypassBoundsChecking Then
            If VarNum < 0 OrElse VarNum >= _NumVars Then Throw New ArgumentOutOfRangeException(NameOf(VarNum))
            If SegNum < 0 OrElse SegNum >= _NumSegments Then Throw New ArgumentOutOfRangeException(NameOf(SegNum))
            If TimeNum < 0 OrElse TimeNum >= _NumTimes Then Throw New ArgumentOutOfRangeException(NameOf(TimeNum))
        End If
        ' Frames are segment-major with each segment's variables adjacent; with 3 segments and 2
        ' variables, (var 1, seg 2, time 4) is 4×6 + 2×2 + 1 = 29.
        Return TimeNum * FrameSize + SegNum * _NumVars + VarNum
    End Function

    ''' <summary>A new file's values, all missing (NaN) until set.</summary>
    Private Sub EnsureData()
        ' An existing buffer of the right size is kept, so values set earlier, or loaded through
        ' InRam, survive; after any resize all values start again as NaN.
        If _Data IsNot Nothing AndAlso _Data.Length = FrameSize * _NumTimes Then Exit Sub
        ReDim _Data(FrameSize * _NumTimes - 1)
        For i = 0 To _Data.Length - 1 : _Data(i) = Single.NaN : Next
    End Sub

    ''' <summary>Count Singles starting at the offset, from memory or from the file.</summary>
    Private Function ReadSingles(Start As Integer, Count As Integer) As Single()
        Dim result(Count - 1) As Single
        If _Data IsNot Nothing Then
            Array.Copy(_Data, Start, result, 0, Count)
        Else
            ' When callers close the file between uses, it is reopened here on demand.
            If _fs Is Nothing Then Reopen()
            ' Start counts Singles, so the byte position is four times it past the first frame.
            _fs.Position = _DataOffset + CLng(Start) * 4
            Dim bytes As Byte() = _br.ReadBytes(Count * 4)
            Buffer.BlockCopy(bytes, 0, result, 0, bytes.Length)
        End If
        Return result
    End Function

#Region "Sizes and names"

    Public ReadOnly Property FileName As String
        Get
            Return _FileName
        End Get
    End Property

    ''' <summary>With InRam the whole file is held in memory; otherwise values are read from the file as asked for.</summary>
    Public Property InRam As Boolean
        Get
            Return _InRam
        End Get
        Set(value As Boolean)
            _InRam = value
            If _IsNew Then Exit Property
            ' Values are loaded only while the stream is open; turning InRam off drops the buffer,
            ' so later reads go to the file.
            If value AndAlso _Data Is Nothing AndAlso _br IsNot Nothing Then LoadData()
            If Not value Then _Data = Nothing
        End Set
    End Property

    Public Property NumSegments As Integer
        Get
            Return _NumSegments
        End Get
        Set(value As Integer)
            _NumSegments = value
            ' ReDim Preserve keeps existing names and adds Nothing entries, or truncates when
            ' shrinking.
            ReDim Preserve _SegmentNames(value - 1)
        End Set
    End Property

    Public Property NumVars As Integer
        Get
            Return _NumVars
        End Get
        Set(value As Integer)
            _NumVars = value
            ReDim Preserve _VarNames(value - 1)
            ReDim Preserve _VarUnits(value - 1)
        End Set
    End Property

    Public Property NumTimes As Integer
        Get
            Return _NumTimes
        End Get
        Set(value As Integer)
            _NumTimes = value
            ReDim Preserve _Times(value - 1)
        End Set
    End Property

    Public ReadOnly Property SegmentNames As String()
        Get
            Return _SegmentNames
        End Get
    End Property

    Public Property SegmentName(SegNum As Integer) As String
        Get
            Return _SegmentNames(SegNum)
        End Get
        Set(value As String)
            _SegmentNames(SegNum) = value
        End Set
    End Property

    Public Function SegmentIndex(SegName As String) As Integer
        ' An exact, case-sensitive match that returns -1 when no name matches; VarIndex ignores
        ' case.
        Return Array.IndexOf(_SegmentNames, SegName)
    End Function

    Public Property VarName(VarNum As Integer) As String
        Get
            Return _VarNames(VarNum)
        End Get
        Set(value As String)
            _VarNames(VarNum) = value
        End Set
    End Property

    Public Property VarUnits(VarNum As Integer) As String
        Get
            Return If(_VarUnits(VarNum), "")
        End Get
        Set(value As String)
            _VarUnits(VarNum) = value
        End Set
    End Property

    ''' <summary>Index of the variable (ignoring case), or -1.</summary>
    Public Function VarIndex(Name As String) As Integer
        Return Array.FindIndex(_VarNames, Function(v) String.Equals(v, Name, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Property Time(TimeNum As Integer) As Date
        Get
            Return _Times(TimeNum)
        End Get
        Set(value As Date)
            _Times(TimeNum) = value
        End Set
    End Property

    Public ReadOnly Property Times As Date()
        Get
            Return _Times
        End Get
    End Property

    ''' <summary>The first time step at or after the date (the last one when the date is later than all).</summary>
    Public Function TimeIndex(dt As Date) As Integer
        For t = 0 To _NumTimes - 1
            ' This is a linear scan of the times in stored order; with times Jan 1, Jan 2, Jan 3,
            ' a date of Jan 1 at noon gives 1 and Jan 5 gives 2.
            If _Times(t) >= dt Then Return t
        Next
        Return _NumTimes - 1
    End Function

#End Region

#Region "Values"

    ''' <summary>All variables of a segment at a time step.</summary>
    Public ReadOnly Property Value(SegNum As Integer, TimeNum As Integer) As Single()
        Get
            ' The variables of one segment sit next to each other, so a single read of NumVars
            ' values starting at variable 0 covers them.
            Return ReadSingles(Offset(0, SegNum, TimeNum), _NumVars)
        End Get
    End Property

    Public Property Value(VarNum As Integer, SegNum As Integer, TimeNum As Integer) As Single
        Get
            Return ReadSingles(Offset(VarNum, SegNum, TimeNum), 1)(0)
        End Get
        Set(v As Single)
            ' Values can be set on a new file or on an existing file held in memory; either way
            ' they go into _Data.
            If Not _IsNew AndAlso Not _InRam Then Throw New InvalidOperationException("Values can be set only in a new BMD file.")
            EnsureData()
            _Data(Offset(VarNum, SegNum, TimeNum)) = v
        End Set
    End Property

    ''' <summary>The whole time step as (segment, variable); FirstOfSeries marks the start of a run of consecutive calls.</summary>
    Public ReadOnly Property Value(TimeNum As Integer, FirstOfSeries As Boolean) As Single(,)
        Get
            Dim frame As Single() = ReadSingles(Offset(0, 0, TimeNum), FrameSize)
            Dim result(_NumSegments - 1, _NumVars - 1) As Single
            ' The frame's segment-major order matches the row-major layout of a (segment,
            ' variable) array, so a byte copy fills it directly.
            Buffer.BlockCopy(frame, 0, result, 0, frame.Length * 4)
            Return result
        End Get
    End Property

    Public Property Conc(VarNum As Integer, SegNum As Integer, Optional TimeNum As Integer = 0) As Single
        Get
            Return Value(VarNum, SegNum, TimeNum)
        End Get
        Set(v As Single)
            Value(VarNum, SegNum, TimeNum) = v
        End Set
    End Property

    Public Property Conc(VarName As String, SegName As String, TimeNum As Integer) As Single
        Get
            ' A name that is not found gives -1, which Offset rejects with
            ' ArgumentOutOfRangeException unless bounds checking is bypassed.
            Return Value(VarIndex(VarName), SegmentIndex(SegName), TimeNum)
        End Get
        Set(v As Single)
            Value(VarIndex(VarName), SegmentIndex(SegName), TimeNum) = v
        End Set
    End Property

    ''' <summary>The variable's value in every segment at the time step of the date.</summary>
    Public ReadOnly Property Conc(VarName As String, dt As Date) As Single()
        Get
            Dim v As Integer = VarIndex(VarName)
            Dim t As Integer = TimeIndex(dt)
            Dim frame As Single() = ReadSingles(Offset(0, 0, t), FrameSize)
            Dim result(_NumSegments - 1) As Single
            ' The frame is read once, and every NumVars-th value starting at v is taken; with 2
            ' variables, v = 1 takes indexes 1, 3, 5.
            For s = 0 To _NumSegments - 1 : result(s) = frame(s * _NumVars + v) : Next
            Return result
        End Get
    End Property

    Public ReadOnly Property VarSegMin(VarNum As Integer, SegNum As Integer) As Single
        Get
            Return _SegMin(VarNum, SegNum)
        End Get
    End Property

    Public ReadOnly Property VarSegMax(VarNum As Integer, SegNum As Integer) As Single
        Get
            Return _SegMax(VarNum, SegNum)
        End Get
    End Property

    Public ReadOnly Property VarMin(VarNum As Integer) As Single
        Get
            Dim m As Single = Single.NaN
            For s = 0 To _NumSegments - 1
                ' NaN segment minima are skipped, so the result is NaN only when every segment
                ' lacks values.
                If Not Single.IsNaN(_SegMin(VarNum, s)) AndAlso (Single.IsNaN(m) OrElse _SegMin(VarNum, s) < m) Then m = _SegMin(VarNum, s)
            Next
            Return m
        End Get
    End Property

    Public ReadOnly Property VarMax(VarNum As Integer) As Single
        Get
            Dim m As Single = Single.NaN
            For s = 0 To _NumSegments - 1
                If Not Single.IsNaN(_SegMax(VarNum, s)) AndAlso (Single.IsNaN(m) OrElse _SegMax(VarNum, s) > m) Then m = _SegMax(VarNum, s)
            Next
            Return m
        End Get
    End Property

    ''' <summary>Variables of the file: VarNum, VarName, VarUnits.</summary>
    Public Function GetVariableTable() As DataTable
        Dim dt As New DataTable("Variables")
        dt.Columns.Add("VarNum", GetType(Integer))
        dt.Columns.Add("VarName", GetType(String))
        dt.Columns.Add("VarUnits", GetType(String))
        For v = 0 To _NumVars - 1
            ' The VarUnits property turns a units entry that was never set into an empty string.
            dt.Rows.Add(v, _VarNames(v), VarUnits(v))
        Next
        Return dt
    End Function

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Because Dispose calls Close, a Using block around a new file writes it on exit.
        Close()
    End Sub

End Class
