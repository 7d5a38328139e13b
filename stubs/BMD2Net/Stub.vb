' Stand-in for the outside library BMD2Net (not served here): a small reader/writer of version-2 binary modeling data files with the members the project calls.
Imports System.IO

Namespace BMD2Net

    ''' <summary>
    ''' A version-2 binary modeling data file: for every moment (time step) one frame of Singles indexed (variable, segment).
    ''' Layout: "BMD2", segment/variable/moment counts (Int32); segment names each with its metadata (count, key/value pairs);
    ''' variable names and units; the frames; the moments (Int64 ticks); the position of the moments (Int64).
    ''' </summary>
    Public Class clsBMD2

        Public Enum enumOptimization
            ''' <summary>Frames hold every variable of every segment for one moment.</summary>
            nParamFrame
        End Enum

        Private Const Signature As String = "BMD2"

        Private _FileName As String = ""
        Private _fs As FileStream
        Private _br As BinaryReader
        Private _bw As BinaryWriter
        Private _SegNames As String() = {}
        Private _SegMeta As New List(Of Dictionary(Of String, String))
        Private _VarNames As String() = {}
        Private _VarUnits As String() = {}
        Private _Moments As New List(Of Date)
        Private _FramesOffset As Long
        Private _MinMax As Single(,,) 'segment, variable, 0 = min / 1 = max

        ''' <summary>Opens an existing file.</summary>
        Public Sub New(FileName As String, ReadWrite As Boolean)
            If Not Open(FileName, ReadWrite) Then Throw New IOException("Unable to open the BMD2 file " & FileName)
        End Sub

        ''' <summary>Starts a new file with the given sizes; frames are written between BeginFrames and EndFrames.</summary>
        Public Sub New(FileName As String, NumSegments As Integer, NumVariables As Integer, NumMoments As Integer, StartTime As Date, Optimization As enumOptimization)
            _FileName = FileName
            ReDim _SegNames(NumSegments - 1)
            For s = 0 To NumSegments - 1 : _SegMeta.Add(New Dictionary(Of String, String)) : Next
            ReDim _VarNames(NumVariables - 1)
            ReDim _VarUnits(NumVariables - 1)
        End Sub

        Public Function Open(FileName As String, ReadWrite As Boolean) As Boolean
            Try
                _FileName = FileName
                _fs = New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                _br = New BinaryReader(_fs, Text.Encoding.UTF8)
                If New String(_br.ReadChars(4)) <> Signature Then Throw New InvalidDataException("The file is not a BMD2 file.")
                Dim ns As Integer = _br.ReadInt32, nv As Integer = _br.ReadInt32, nm As Integer = _br.ReadInt32
                ReDim _SegNames(ns - 1)
                _SegMeta.Clear()
                For s = 0 To ns - 1
                    _SegNames(s) = _br.ReadString
                    Dim md As New Dictionary(Of String, String)
                    For i = 1 To _br.ReadInt32 : md(_br.ReadString) = _br.ReadString : Next
                    _SegMeta.Add(md)
                Next
                ReDim _VarNames(nv - 1), _VarUnits(nv - 1)
                For v = 0 To nv - 1
                    _VarNames(v) = _br.ReadString
                    _VarUnits(v) = _br.ReadString
                Next
                _FramesOffset = _fs.Position
                _fs.Position = _fs.Length - 8
                _fs.Position = _br.ReadInt64
                _Moments.Clear()
                For m = 0 To nm - 1 : _Moments.Add(New Date(_br.ReadInt64)) : Next
                _MinMax = Nothing
                Return True
            Catch ex As Exception
                Close()
                Return False
            End Try
        End Function

        Public Function Reopen() As Boolean
            If _fs IsNot Nothing Then Return True
            Return Open(_FileName, False)
        End Function

        Public Function Close() As Boolean
            If _bw IsNot Nothing Then EndFrames()
            If _br IsNot Nothing Then _br.Dispose()
            If _fs IsNot Nothing Then _fs.Dispose()
            _br = Nothing
            _fs = Nothing
            Return True
        End Function

#Region "Writing"

        Public Sub BeginFrames()
            _bw = New BinaryWriter(New FileStream(_FileName, FileMode.Create, FileAccess.Write), Text.Encoding.UTF8)
            _bw.Write(Signature.ToCharArray)
            _bw.Write(_SegNames.Length)
            _bw.Write(_VarNames.Length)
            _bw.Write(0) 'moment count, set by EndFrames
            For s = 0 To _SegNames.Length - 1
                _bw.Write(If(_SegNames(s), ""))
                _bw.Write(_SegMeta(s).Count)
                For Each kv In _SegMeta(s)
                    _bw.Write(kv.Key)
                    _bw.Write(kv.Value)
                Next
            Next
            For v = 0 To _VarNames.Length - 1
                _bw.Write(If(_VarNames(v), ""))
                _bw.Write(If(_VarUnits(v), ""))
            Next
            _Moments.Clear()
        End Sub

        ''' <summary>Writes the frame of the moment; Values is (variable, segment).</summary>
        Public Sub SetNextFrame(Moment As Date, Values As Single(,))
            If Values.GetLength(0) <> _VarNames.Length OrElse Values.GetLength(1) <> _SegNames.Length Then Throw New ArgumentException("The frame does not match the file's variables and segments.")
            For v = 0 To _VarNames.Length - 1
                For s = 0 To _SegNames.Length - 1
                    _bw.Write(Values(v, s))
                Next
            Next
            _Moments.Add(Moment)
        End Sub

        Public Sub EndFrames()
            If _bw Is Nothing Then Exit Sub
            Dim pos As Long = _bw.BaseStream.Position
            For Each m In _Moments : _bw.Write(m.Ticks) : Next
            _bw.Write(pos)
            _bw.BaseStream.Position = 4 + 8
            _bw.Write(_Moments.Count)
            _bw.Dispose()
            _bw = Nothing
        End Sub

#End Region

#Region "Names and moments"

        Public ReadOnly Property NumSegments As Integer
            Get
                Return _SegNames.Length
            End Get
        End Property

        Public ReadOnly Property NumVariables As Integer
            Get
                Return _VarNames.Length
            End Get
        End Property

        Public ReadOnly Property NumMoments As Integer
            Get
                Return _Moments.Count
            End Get
        End Property

        Public ReadOnly Property SegmentNames As String()
            Get
                Return _SegNames
            End Get
        End Property

        Public Property SegmentName(Index As Integer) As String
            Get
                Return _SegNames(Index)
            End Get
            Set(value As String)
                _SegNames(Index) = value
            End Set
        End Property

        Public Function SegmentIndex(Name As String) As Integer
            Return Array.IndexOf(_SegNames, Name)
        End Function

        Public ReadOnly Property SegmentMetaData(Index As Integer) As Dictionary(Of String, String)
            Get
                Return _SegMeta(Index)
            End Get
        End Property

        Public Property VariableName(Index As Integer) As String
            Get
                Return _VarNames(Index)
            End Get
            Set(value As String)
                _VarNames(Index) = value
            End Set
        End Property

        Public Property VariableUnits(Index As Integer) As String
            Get
                Return If(_VarUnits(Index), "")
            End Get
            Set(value As String)
                _VarUnits(Index) = value
            End Set
        End Property

        Public Function VariableIndex(Name As String) As Integer
            Return Array.FindIndex(_VarNames, Function(v) String.Equals(v, Name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public ReadOnly Property Moments As List(Of Date)
            Get
                Return _Moments
            End Get
        End Property

        Public ReadOnly Property NthMoment(Index As Integer) As Date
            Get
                Return _Moments(Index)
            End Get
        End Property

        ''' <summary>The first moment at or after the date (the last one when the date is later than all).</summary>
        Public Function MomentIndex(Moment As Date) As Integer
            Dim i As Integer = _Moments.FindIndex(Function(m) m >= Moment)
            Return If(i = -1, _Moments.Count - 1, i)
        End Function

#End Region

#Region "Data"

        ''' <summary>The frame of the moment as (variable, segment).</summary>
        Public Function DataAtTime(MomentNum As Integer) As Single(,)
            Dim nv As Integer = _VarNames.Length, ns As Integer = _SegNames.Length
            _fs.Position = _FramesOffset + CLng(MomentNum) * nv * ns * 4
            Dim bytes As Byte() = _br.ReadBytes(nv * ns * 4)
            Dim result(nv - 1, ns - 1) As Single
            Buffer.BlockCopy(bytes, 0, result, 0, bytes.Length)
            Return result
        End Function

        ''' <summary>The variable's value in the segment at every moment.</summary>
        Public Function DataOverTime(SegmentNum As Integer, VariableNum As Integer) As Single()
            Dim result(_Moments.Count - 1) As Single
            For m = 0 To _Moments.Count - 1
                _fs.Position = _FramesOffset + (CLng(m) * _VarNames.Length * _SegNames.Length + CLng(VariableNum) * _SegNames.Length + SegmentNum) * 4
                result(m) = _br.ReadSingle
            Next
            Return result
        End Function

        Private Sub ComputeMinMax()
            If _MinMax IsNot Nothing Then Exit Sub
            Dim nv As Integer = _VarNames.Length, ns As Integer = _SegNames.Length
            ReDim _MinMax(ns - 1, nv - 1, 1)
            For s = 0 To ns - 1
                For v = 0 To nv - 1
                    _MinMax(s, v, 0) = Single.MaxValue
                    _MinMax(s, v, 1) = Single.MinValue
                Next
            Next
            For m = 0 To _Moments.Count - 1
                Dim d As Single(,) = DataAtTime(m)
                For s = 0 To ns - 1
                    For v = 0 To nv - 1
                        If Single.IsNaN(d(v, s)) Then Continue For
                        _MinMax(s, v, 0) = Math.Min(_MinMax(s, v, 0), d(v, s))
                        _MinMax(s, v, 1) = Math.Max(_MinMax(s, v, 1), d(v, s))
                    Next
                Next
            Next
        End Sub

        Public Sub MinMaxForSegVar(SegmentNum As Integer, VariableNum As Integer, ByRef Min As Single, ByRef Max As Single)
            ComputeMinMax()
            Min = _MinMax(SegmentNum, VariableNum, 0)
            Max = _MinMax(SegmentNum, VariableNum, 1)
        End Sub

        Public Sub MinMaxForVariable(VariableNum As Integer, ByRef Min As Single, ByRef Max As Single)
            ComputeMinMax()
            Min = Single.MaxValue
            Max = Single.MinValue
            For s = 0 To _SegNames.Length - 1
                Min = Math.Min(Min, _MinMax(s, VariableNum, 0))
                Max = Math.Max(Max, _MinMax(s, VariableNum, 1))
            Next
        End Sub

        ''' <summary>Variables of the file: VarNum, VarName, VarUnits (as WRDB.Data.clsBMD.GetVariableTable).</summary>
        Public Function GetVariableTable() As System.Data.DataTable
            Dim dt As New System.Data.DataTable("Variables")
            dt.Columns.Add("VarNum", GetType(Integer))
            dt.Columns.Add("VarName", GetType(String))
            dt.Columns.Add("VarUnits", GetType(String))
            For v As Integer = 0 To NumVariables - 1
                dt.Rows.Add(v, VariableName(v), VariableUnits(v))
            Next
            Return dt
        End Function

#End Region

    End Class

End Namespace
