Imports CsvReader
''' <summary>
''' Represents data from a text file.
''' </summary>
''' <remarks></remarks>
Public Class clsDataText
    Inherits clsData

    ''' <summary>
    ''' Reader over the whole file. Rewind and reopen close it and open a new one, so it never stays
    ''' in step with a parser built on an earlier reader.
    ''' </summary>
    Protected sr As IO.StreamReader
    Protected mFileLength As Long

    Protected mLastLineRead As String
    ''' <summary>
    ''' Used as both the StreamReader and the CsvReader buffer size.
    ''' </summary>
    Protected cBufferSize As Integer = 10000


    Protected mDelimiters As String 'Indicates field delimiter of text file
    Private WithEvents csv As CsvReader.CsvReader
    Private mIsCSV As Boolean
    Private mIsTabular As Boolean

    Private tfp As FileIO.TextFieldParser = Nothing
    Private csvParseError As Boolean = False 'used to handle CSV reader parsing errors

#Region "Initialization"

    Public Overloads Sub Initialize(_Filename As String, _Delimiters As String, _HasHeaders As Boolean, _IsTabular As Boolean)
        MyBase.Initialize(_Filename)
        mDataType = enumDataType.Text



        Open(_Filename, _Delimiters, _HasHeaders, _IsTabular)

    End Sub

    Public Overrides Sub Initialize(_Filename As String)
        Dim Delimiters As String = ""
        ' Default delimiter comes from the extension, in any letter case: .txt is tab, .csv is
        ' comma, anything else is a single space.
        Select Case IO.Path.GetExtension(_Filename).ToUpper
            Case ".TXT"
                Delimiters = vbTab
            Case ".CSV"
                Delimiters = ","
            Case Else
                'assume that data is space delimited
                Delimiters = " "
        End Select

        mDataType = enumDataType.Text
        ' Unlike the four-argument overload, this path assumes a header row and a tabular layout.
        Open(_Filename, Delimiters, True, True)

    End Sub

    ''' <summary>
    ''' With RewindOnly the base class is not initialized again, so its state survives a rewind.
    ''' Everything else, including field names, is rebuilt from the top of the file.
    ''' </summary>
    Private Sub Open(_Filename As String, _Delimiters As String, _HasHeaders As Boolean, _IsTabular As Boolean,
                     Optional RewindOnly As Boolean = False)
        Try
            If Not RewindOnly Then MyBase.Initialize(_Filename)
            mDelimiters = _Delimiters
            mHasHeaders = _HasHeaders
            mIsTabular = _IsTabular
            ' Close the previous reader before opening a new one, so repeated rewinds do not leave
            ' file handles open.
            If sr IsNot Nothing Then
                sr.Close()
                sr.Dispose()
            End If
            sr = New IO.StreamReader(mFilename, System.Text.Encoding.UTF8, False, cBufferSize)

            'assume files with single character delimiters are CSV
            'single character delimiters are required by the CsvReader library
            mIsCSV = False
            If _IsTabular AndAlso mDelimiters IsNot Nothing AndAlso
                mDelimiters.Length = 1 Then
                mIsCSV = True
                If csv IsNot Nothing Then csv.Dispose()
                ' The double quote is both the quote and the escape character, and # starts a
                ' comment line.
                csv = New CsvReader.CsvReader(sr, mHasHeaders, mDelimiters.ToCharArray()(0), """"c, """"c, "#"c,
                    ValueTrimmingOptions.All, cBufferSize, Nothing, ControlChars.Cr, Nothing)
                ' Malformed rows raise ParseError instead of throwing. The handler records the
                ' details and Read stops at that row.
                csv.DefaultParseErrorAction = ParseErrorAction.RaiseEvent
            End If

            ' Saved once per open so PercentComplete can divide by it.
            mFileLength = sr.BaseStream.Length

            mFieldNames.Clear()
            If mHasHeaders Then
                'Get field names
                If mIsCSV Then
                    Try
                        'missing first column header causes csv reader to fail
                        For Each fn In csv.GetFieldHeaders
                            mFieldNames.Add(fn)
                        Next
                    Catch ex As Exception
                        ' The CSV reader has already consumed part of the stream. Falling back to
                        ' TextFieldParser needs a fresh reader positioned at the start.
                        mIsCSV = False
                        csv.Dispose()
                        sr.Close()
                        sr.Dispose()
                        sr = New IO.StreamReader(mFilename, System.Text.Encoding.UTF8, False, cBufferSize)
                    End Try
                End If
                If Not mIsCSV Then
                    tfp = New FileIO.TextFieldParser(sr) 'leave this textfieldreader open
                    tfp.TextFieldType = FileIO.FieldType.Delimited
                    ' The whole delimiter string acts as one delimiter, so "||" splits only on the
                    ' pair.
                    tfp.Delimiters = New String() {New String(_Delimiters.ToCharArray)}
                    tfp.CommentTokens = {"#", ";"}
                    tfp.TrimWhiteSpace = True
                    tfp.HasFieldsEnclosedInQuotes = True
                    mFieldNames.AddRange(tfp.ReadFields)
                    ' Runs of spaces produce empty fields. Dropping them lets aligned columns line
                    ' up, e.g. "a   b" gives a, b rather than a, "", "", b.
                    If _Delimiters.Contains(" ") Then mFieldNames.RemoveAll(AddressOf String.IsNullOrEmpty)
                End If
            Else
                'Number fields
                Dim numFields As Integer
                If mIsCSV Then
                    numFields = csv.FieldCount
                Else
                    tfp = New FileIO.TextFieldParser(sr) 'leave this textfieldreader open
                    tfp.TextFieldType = FileIO.FieldType.Delimited
                    tfp.Delimiters = New String() {New String(_Delimiters.ToCharArray)}
                    tfp.CommentTokens = {"#", ";"}
                    tfp.TrimWhiteSpace = True
                    tfp.HasFieldsEnclosedInQuotes = True
                    If Read() Then numFields = mItems.Count
                    ' Go back to the start so the row just counted is read again as data: the parser has
                    ' buffered the file, so a new reader (past any byte order mark) and parser start at its top.
                    sr.Close()
                    sr = New IO.StreamReader(mFilename, System.Text.Encoding.UTF8, False, cBufferSize)
                    tfp = New FileIO.TextFieldParser(sr) With {.TextFieldType = FileIO.FieldType.Delimited, .Delimiters = tfp.Delimiters,
                                                               .CommentTokens = tfp.CommentTokens, .TrimWhiteSpace = True, .HasFieldsEnclosedInQuotes = True}
                End If

                For i As Integer = 0 To numFields - 1
                    mFieldNames.Add("")
                Next
            End If

        Catch ex As Exception
            Dim s As String = ""
            ' Line details are only available when a TextFieldParser exists. Otherwise the message
            ' is empty, and the cause is kept as the inner exception.
            If tfp IsNot Nothing Then s = String.Format("Error occurred while reading line {0:N0}:" & vbCrLf & vbCrLf & "{1}" & vbCrLf & vbCrLf _
                                                        & "Note that all column headings must be unique and all rows must have the same number of cells",
                                                        tfp.ErrorLineNumber, tfp.ErrorLine)
            Throw New Exception(s, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rewinds this text file and optionally changes its deliminter.
    ''' </summary>
    ''' <param name="_Delimiters"></param>
    ''' <param name="_HasHeaders"></param>
    ''' <remarks></remarks>
    Public Overridable Sub Reopen(_Delimiters As String, _HasHeaders As Boolean)
        ' Reopens only when a setting changes. Otherwise the read position is left where it was.
        If _Delimiters <> mDelimiters Or _HasHeaders <> mHasHeaders Then
            Open(mFilename, _Delimiters, _HasHeaders, mIsTabular)
        End If
    End Sub

    Public Overrides Sub Close()
        If csv IsNot Nothing Then csv.Dispose()
        If sr IsNot Nothing Then
            sr.Close()
            sr.Dispose()
        End If
    End Sub

#End Region

    Public Overrides Function StationIDs() As List(Of String)
        ' Computed once per instance and cached. If no STATION_ID column exists, the list stays
        ' empty and the check repeats on every call.
        If mStationIDs.Count = 0 Then
            Dim StationIDIndex As Integer = FieldIndex("STATION_ID")
            If StationIDIndex <> -1 Then
                Rewind()
                Do While Read()
                    If StationIDIndex <> -1 AndAlso mItems(StationIDIndex) <> "" Then
                        If Not mStationIDs.Contains(mItems(StationIDIndex)) Then mStationIDs.Add(mItems(StationIDIndex))
                    End If
                Loop
            End If
            mStationIDs.Sort()
            ' Rewinding after the scan leaves the next Read at the first data row.
            Rewind()
        End If

        Return mStationIDs
    End Function

    Public Overrides Function PCodes() As List(Of String)
        If mPCodes.Count = 0 Then
            Dim PCodeIndex As Integer = FieldIndex("PCODE")

            ' Long format: codes are the distinct values of the PCODE column. Wide format: every
            ' header that is not a WRDB field is taken as a code.
            If PCodeIndex <> -1 Then
                Rewind()
                Do While Read()
                    If PCodeIndex <> -1 AndAlso mItems(PCodeIndex) <> "" Then
                        'Add code to PCode
                        If Not mPCodes.Contains(mItems(PCodeIndex)) Then mPCodes.Add(mItems(PCodeIndex))
                    End If
                Loop
            Else
                For Each fn In mFieldNames
                    If Not IsWRDBField(fn) Then mPCodes.Add(fn)
                Next
            End If
            Rewind()
        End If

        Return MyBase.PCodes
    End Function

    Public Overrides Function Read() As Boolean
        Try
            If mIsCSV Then
                ' On the CSV route, reading stops whenever the base Read returns False.
                If Not MyBase.Read() Then
                    Return False
                End If

                Try
                    csv.DefaultParseErrorAction = ParseErrorAction.RaiseEvent
                    ' Reset per record. The ParseError handler sets it, and a set flag ends
                    ' reading at the malformed row, with details in LastException.
                    csvParseError = False
                    If csv.ReadNextRecord Then
                        ' ReSharper disable once HeuristicUnreachableCode
                        If csvParseError Then Return False
                        mItems.Clear()

                        For field As Integer = 0 To csv.FieldCount - 1
                            mItems.Add(csv.Item(field))
                            If csvParseError Then Return False
                        Next
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception

                    ' Any exception on the CSV route ends reading as if the file had ended.
                    Return False
                End Try
            Else
                If tfp.EndOfData Then
                    Return False
                End If

                mItems.Clear()

                mItems.AddRange(tfp.ReadFields)

                If mDelimiters.Contains(" ") Then mItems.RemoveAll(AddressOf String.IsNullOrEmpty)
                Return True
            End If

        Catch ex As Exception
            ' Rethrow keeps the original stack trace.
            Throw
        End Try
    End Function

#Region "Min/Max"
    Public Overrides ReadOnly Property MinDate As Date
        Get
            Dim MinDateText As String
            ' Assumes rows are in date order, so the first record holds the earliest Date_Time.
            ' The text converts implicitly to Date.
            Rewind()
            If Read() Then
                MinDateText = Me.Item("Date_Time")
                Return MinDateText
            Else : Return MyBase.MinDate
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property MaxDate As Date
        Get
            Dim MaxDateCurrent As Date
            ' Takes the Date_Time of the last record, so rows must be in date order. The whole
            ' file is scanned, through Read so that both the CSV and the TextFieldParser routes
            ' work, and the first record counts too.
            Rewind()
            If Read() Then
                Do
                    MaxDateCurrent = Me.Item("Date_Time")
                Loop While Read()
                Return MaxDateCurrent
            Else : Return MyBase.MaxDate
            End If
        End Get
    End Property
#End Region

#Region "IEnumerable Interface"
    Public Overrides Sub Rewind()
        MyBase.Rewind()
        ' Reopen with the current settings and RewindOnly, so any header row is consumed again
        ' before data.
        Open(mFilename, mDelimiters, mHasHeaders, mIsTabular, True)

    End Sub

#End Region

#Region "DataTable"

    ''' <summary>
    ''' Returns a data table for the specified station and pcode or column header.
    ''' </summary>
    ''' <param name="StationID"></param>
    ''' <param name="PCode"></param>
    ''' <returns></returns>
    ''' <remarks>Tabular text files are expected to have stationids and pcodes specified in 
    ''' columns with names "station_id" and "pcode" respectively. If these columns are not found
    ''' then columns with headers "station_id" and "result" are searched for. If still not found,
    ''' the pcode is searched for as a column header. In all cases, station_id and pcode values 
    ''' are searched for in their columns or as column headers. If a corresponding column header is 
    ''' not found, an exception is thrown.</remarks>
    Public Function GetDataTable(StationID As String, PCode As String) As DataTable
        ' Calls StationIDs, which scans the whole file the first time.
        If Not StationIDs().Contains(StationID) Then Throw New ApplicationException("Text file does not contain the station: " & StationID)

        '1. First look for columns with names corresponding to aliases of the pcode.
        '2. If none is found, look for columns with names corresponding to "result" and then search
        'for the pcode as an alias.
        '3. If both tacks fail, error.
        Dim PCodeIndex As Integer = -1
        Dim ResultIndex As Integer = -1
        Dim PCodeFieldIndex As Integer = -1
        Dim StationFieldIndex As Integer = -1

        ' A column named after the pcode wins over the long PCODE/RESULT layout.
        If ContainsFieldName(PCode) Then
            PCodeIndex = FieldIndex(PCode)
            StationFieldIndex = FieldIndex("STATION_ID")
        ElseIf ContainsFieldName("RESULT") And ContainsFieldName("PCODE") Then
            PCodeIndex = FieldIndex("RESULT")
            PCodeFieldIndex = FieldIndex("PCODE")
            StationFieldIndex = FieldIndex("STATION_ID")
        Else
            Throw New ApplicationException("Text file does not contain the column: " & PCode)
        End If

        Dim DateIndex As Integer = -1
        If ContainsFieldName("DATE_TIME") Then
            DateIndex = FieldIndex("DATE_TIME")
        Else
            Throw New ApplicationException("Text file does not contain the column: DATE_TIME")
        End If

        Dim dt As DataTable = SetupDataTable(enumDataTableColumns.Date_Result)

        Rewind()

        Do While Read()
            ' Wide layout keeps rows whose STATION_ID matches exactly. Long layout keeps rows whose
            ' PCODE and STATION_ID both match exactly.
            If PCodeFieldIndex = -1 Then
                'columns do not contain pcode information, so assume they are only single values
                If mItems(StationFieldIndex) = StationID Then dt.Rows.Add(mItems(DateIndex), mItems(PCodeIndex))
            ElseIf mItems(PCodeFieldIndex) = PCode And mItems(StationFieldIndex) = StationID Then
                dt.Rows.Add(mItems(DateIndex), mItems(PCodeIndex))
            End If
        Loop
        ' Rewind so the next caller starts at the top.
        Rewind()

        Return dt
    End Function

#End Region

    Public Overrides Function PercentComplete() As Double
        With sr.BaseStream
            ' The stream position runs ahead of parsing by up to one buffer. CInt rounds, e.g.
            ' 2,500 of 10,000 bytes gives 25.
            Return CInt(.Position * 100 / mFileLength)
        End With
    End Function

#Region "Dispose"
    Private disposed As Boolean = False
    Protected Overrides Sub Dispose(disposing As Boolean)

        If Not Me.disposed Then
            If disposing Then
                If sr IsNot Nothing Then
                    sr.Close()
                    sr.Dispose()
                    sr = Nothing
                End If
                If csv IsNot Nothing Then
                    csv.Dispose()
                    csv = Nothing
                End If
            End If

        End If
        ' Set even when called from a finalizer, so later calls do nothing.
        Me.disposed = True
    End Sub

#End Region

    Private Sub csv_ParseError(sender As Object, e As Events.ParseErrorEventArgs) Handles csv.ParseError
        Dim ex As Exceptions.MalformedCsvException = e.Error
        Dim leadStartPos As Integer
        Dim leadEndPos As Integer = ex.RawData.Length - 1

        ' Walk back to the previous line break to find where the failing line starts. If none is
        ' found, the start stays 0.
        For i As Integer = (ex.CurrentPosition - 3) To 0 Step -1
            If ex.RawData.Substring(i, 1) = vbCr Or ex.RawData.Substring(i, 1) = vbLf Then
                leadStartPos = i + 1
                Exit For
            End If
        Next

        ' leadEndPos is the last character before the next line break, or the buffer's last one if none follows.
        For i As Integer = leadStartPos To ex.RawData.Length - 1
            If ex.RawData.Substring(i, 1) = vbCr Or ex.RawData.Substring(i, 1) = vbLf Then
                leadEndPos = i - 1
                Exit For
            End If
        Next

        ' Builds "text before the error^text from the error to line end", with line breaks
        ' removed.
        Dim cursor As String = String.Format("{0}^{1}",
            ex.RawData.Substring(leadStartPos,
                Math.Min(leadEndPos, ex.CurrentPosition) - leadStartPos).Replace(vbCr, "").Replace(vbLf, ""),
            ex.RawData.Substring(ex.CurrentPosition, Math.Max(0, leadEndPos - ex.CurrentPosition + 1)))

        Me.LastException = New Exception(
            String.Format("Unable to parse import file; error occurred on line {0} and field number {1};" & vbCrLf _
                & "you can open the file in Excel or a text editor that displays line numbers" & vbCrLf _
                & "and go to the line which is one larger than the record number (headers are not included);" _
                & vbCrLf & vbCrLf _
                & "The line at which the error occurred, and position of the error on that line (^), follows:" _
                & vbCrLf & vbCrLf _
                & "{2}" & vbCrLf & vbCrLf _
                & "The the current buffer being examined at the time of the error Is displayed below;" & vbCrLf _
                & "the parsing error occurred at position {3} in that buffer:" & vbCrLf _
                & "            " & vbCrLf _
                & "{4}",
                ex.CurrentRecordIndex + 1, ex.CurrentFieldIndex + 1, cursor, ex.CurrentPosition,
                ex.RawData.Replace(vbCrLf, vbCrLf & vbCrLf)), e.Error)

        ' Skip the bad line so the reader stays usable. The flag makes Read stop.
        e.Action = ParseErrorAction.AdvanceToNextLine
        csvParseError = True

    End Sub
End Class
