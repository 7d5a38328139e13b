' Stand-in for the outside fast CSV reader library (namespace CsvReader, not served here): a delimited-text reader with the members the project calls.
Imports System.IO
Imports System.Text

Namespace CsvReader

    Public Enum ValueTrimmingOptions
        None
        UnquotedOnly
        QuotedOnly
        All
    End Enum

    Public Enum MissingFieldAction
        ParseError
        ReplaceByEmpty
        ReplaceByNull
    End Enum

    Public Enum ParseErrorAction
        [RaiseEvent]
        AdvanceToNextLine
        ThrowException
    End Enum

    ''' <summary>
    ''' Reads delimited records (quoted fields may hold delimiters, line breaks and doubled quotes; lines starting with the comment
    ''' character are skipped). With headers, the first record names the fields.
    ''' </summary>
    Public Class CsvReader
        Implements IDisposable

        Private ReadOnly _reader As TextReader
        Private ReadOnly _hasHeaders As Boolean
        Private ReadOnly _delimiter As Char
        Private ReadOnly _quote As Char
        Private ReadOnly _escape As Char
        Private ReadOnly _comment As Char
        Private ReadOnly _trimming As ValueTrimmingOptions
        Private ReadOnly _nullValue As String

        Private _initialized As Boolean
        Private _headers As String() = New String() {}
        Private _fieldCount As Integer
        Private _fields As String() = New String() {}
        Private _pending As List(Of String) = Nothing 'first record read ahead to count the fields of a file without headers
        Private _pendingRaw As String = ""
        Private _recordIndex As Long = -1

        Public Property MissingFieldAction As MissingFieldAction = MissingFieldAction.ParseError
        Public Property DefaultParseErrorAction As ParseErrorAction = ParseErrorAction.RaiseEvent

        Public Event ParseError As EventHandler(Of Events.ParseErrorEventArgs)

        Public Sub New(reader As TextReader, hasHeaders As Boolean, delimiter As Char, quote As Char, escape As Char, comment As Char,
                       trimmingOptions As ValueTrimmingOptions)
            Me.New(reader, hasHeaders, delimiter, quote, escape, comment, trimmingOptions, 4096, Nothing)
        End Sub

        ''' <summary>nullValue: field text read as Nothing. Records end at CR, LF or CR LF.</summary>
        Public Sub New(reader As TextReader, hasHeaders As Boolean, delimiter As Char, quote As Char, escape As Char, comment As Char,
                       trimmingOptions As ValueTrimmingOptions, bufferSize As Integer, nullValue As String,
                       Optional recordEnd As Char = ControlChars.Cr, Optional reserved As Object = Nothing)
            ' The reader is not checked for Nothing here, whereas the library's constructor throws
            ' ArgumentNullException; bufferSize, recordEnd and reserved are not kept, because this
            ' stub reads one character at a time and always ends a record at CR, LF or CR LF.
            _reader = reader
            _hasHeaders = hasHeaders
            _delimiter = delimiter
            _quote = quote
            _escape = escape
            _comment = comment
            _trimming = trimmingOptions
            _nullValue = nullValue
        End Sub

        Private Sub EnsureInitialized()
            If _initialized Then Exit Sub
            _initialized = True
            Dim raw As String = ""
            Dim first As List(Of String) = ReadRawRecord(raw)
            If first Is Nothing Then Exit Sub
            If _hasHeaders Then
                _headers = first.ToArray
            Else
                _pending = first
                _pendingRaw = raw
            End If
            _fieldCount = first.Count
        End Sub

        Public Function GetFieldHeaders() As String()
            EnsureInitialized()
            Return _headers
        End Function

        ''' <summary>Index of the record last read, counting data records from 0 (-1 before the first).</summary>
        Public ReadOnly Property CurrentRecordIndex As Long
            Get
                Return _recordIndex
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                EnsureInitialized()
                Return _fieldCount
            End Get
        End Property

        Public ReadOnly Property EndOfStream As Boolean
            Get
                EnsureInitialized()
                Return _pending Is Nothing AndAlso _reader.Peek = -1
            End Get
        End Property

        Default Public ReadOnly Property Item(field As Integer) As String
            Get
                Return _fields(field)
            End Get
        End Property

        Default Public ReadOnly Property Item(fieldName As String) As String
            Get
                Dim i As Integer = Array.FindIndex(_headers, Function(h) String.Equals(h, fieldName, StringComparison.OrdinalIgnoreCase))
                If i = -1 Then Throw New ArgumentException("Field not found: " & fieldName, NameOf(fieldName))
                Return _fields(i)
            End Get
        End Property

        ''' <summary>Moves to the next record; False at the end of the data.</summary>
        Public Function ReadNextRecord() As Boolean

            EnsureInitialized()
            Do
                Dim raw As String = ""
                Dim rec As List(Of String)
                If _pending IsNot Nothing Then
                    rec = _pending : raw = _pendingRaw : _pending = Nothing
                Else
                    rec = ReadRawRecord(raw)
                End If
                If rec Is Nothing Then Return False
                _recordIndex += 1

                Dim errField As Integer = -1
                If rec.Count > _fieldCount Then
                    errField = _fieldCount
                ElseIf rec.Count < _fieldCount Then
                    If MissingFieldAction = MissingFieldAction.ParseError Then
                        errField = rec.Count
                    Else
                        Do While rec.Count < _fieldCount
                            rec.Add(If(MissingFieldAction = MissingFieldAction.ReplaceByNull, Nothing, ""))
                        Loop
                    End If
                End If

                If errField = -1 Then
                    _fields = rec.ToArray
                    Return True
                End If

                Dim ex As New Exceptions.MalformedCsvException(raw, raw.Length, _recordIndex, errField)
                Dim action As ParseErrorAction = DefaultParseErrorAction
                If action = ParseErrorAction.RaiseEvent Then
                    Dim e As New Events.ParseErrorEventArgs(ex, ParseErrorAction.ThrowException)
                    RaiseEvent ParseError(Me, e)
                    action = e.Action
                End If
                If action <> ParseErrorAction.AdvanceToNextLine Then Throw ex
            Loop

        End Function

        ''' <summary>The fields of the next record (Nothing at the end); raw receives the record's text.</summary>
        Private Function ReadRawRecord(ByRef raw As String) As List(Of String)

            Dim sbRaw As New StringBuilder
            Dim fields As New List(Of String)
            Dim field As New StringBuilder
            Dim quoted As Boolean = False, inQuotes As Boolean = False, atLineStart As Boolean = True
            Do
                Dim c As Integer = _reader.Read()
                If c = -1 Then
                    If sbRaw.Length = 0 Then Return Nothing
                    ' An unclosed quoted field at the end of the data is returned as far as it was
                    ' read, while the library reports such a record as malformed.
                    Exit Do
                End If
                Dim ch As Char = ChrW(c)
                If atLineStart AndAlso Not inQuotes AndAlso (ch = _comment OrElse ch = vbCr OrElse ch = vbLf) Then
                    If ch = _comment Then _reader.ReadLine()
                    If ch = vbCr AndAlso _reader.Peek = AscW(vbLf) Then _reader.Read()
                    Continue Do
                End If
                atLineStart = False
                sbRaw.Append(ch)
                If inQuotes Then
                    If ch = _escape AndAlso _escape <> _quote AndAlso _reader.Peek = AscW(_quote) Then
                        field.Append(ChrW(_reader.Read()))
                    ElseIf ch = _quote Then
                        If _escape = _quote AndAlso _reader.Peek = AscW(_quote) Then
                            field.Append(ChrW(_reader.Read()))
                        Else
                            ' Text that follows a closing quote is appended to the same field
                            ' here, while the library treats it as a malformed record. In this
                            ' stub, only a field count that differs from the first record's leads
                            ' to MalformedCsvException.
                            inQuotes = False
                        End If
                    Else
                        field.Append(ch)
                    End If
                ElseIf ch = _quote AndAlso field.ToString.Trim = "" Then
                    inQuotes = True : quoted = True : field.Clear()
                ElseIf ch = _delimiter Then
                    fields.Add(FinishField(field.ToString, quoted))
                    field.Clear() : quoted = False
                ElseIf ch = vbCr OrElse ch = vbLf Then
                    If ch = vbCr AndAlso _reader.Peek = AscW(vbLf) Then _reader.Read()
                    Exit Do
                Else
                    field.Append(ch)
                End If
            Loop
            fields.Add(FinishField(field.ToString, quoted))
            raw = sbRaw.ToString.TrimEnd(ControlChars.Cr, ControlChars.Lf)
            Return fields

        End Function

        Private Function FinishField(value As String, quoted As Boolean) As String
            If (_trimming = ValueTrimmingOptions.All) OrElse (quoted AndAlso _trimming = ValueTrimmingOptions.QuotedOnly) OrElse
                (Not quoted AndAlso _trimming = ValueTrimmingOptions.UnquotedOnly) Then value = value.Trim
            If _nullValue IsNot Nothing AndAlso value = _nullValue Then Return Nothing
            Return value
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _reader.Dispose()
        End Sub

    End Class

    Namespace Exceptions

        ''' <summary>A record whose field count doesn't match the header's.</summary>
        Public Class MalformedCsvException
            Inherits Exception

            Public ReadOnly Property RawData As String
            Public ReadOnly Property CurrentPosition As Integer
            Public ReadOnly Property CurrentRecordIndex As Long
            Public ReadOnly Property CurrentFieldIndex As Integer

            Public Sub New(rawData As String, currentPosition As Integer, currentRecordIndex As Long, currentFieldIndex As Integer)
                MyBase.New($"The CSV appears to be corrupt near record '{currentRecordIndex}' field '{currentFieldIndex}' at position '{currentPosition}'.")
                Me.RawData = rawData
                Me.CurrentPosition = currentPosition
                Me.CurrentRecordIndex = currentRecordIndex
                Me.CurrentFieldIndex = currentFieldIndex
            End Sub
        End Class

    End Namespace

    Namespace Events

        Public Class ParseErrorEventArgs
            Inherits EventArgs

            Public ReadOnly Property [Error] As Exceptions.MalformedCsvException
            Public Property Action As ParseErrorAction

            Public Sub New([error] As Exceptions.MalformedCsvException, defaultAction As ParseErrorAction)
                Me.Error = [error]
                Action = defaultAction
            End Sub
        End Class

    End Namespace

End Namespace
