' Converts time series and file BLOBs between their packed byte layouts, tab-separated .tsf text
' files, raw byte files, hexadecimal strings and deflate-compressed arrays. A BLOB's object name
' (TMSER, DTSER, VLSER or other text) maps to enumBlobType, and that type picks the layout.
' TimeSeriesDates packs 12-byte records: an Int64 DateTime binary followed by a Single.
' TimeSeriesOffset packs 8-byte records: Int32 seconds after a base date followed by a Single.
' ValueSeries packs a 4-byte Int32 step followed by Singles. SaveBlob writes a layout out as text,
' LoadBlob parses that text back into the same layout, and GetBlobTimeSeries and
' GetBlobTimeSeriesSize decode it in memory; offset and value series hold no dates of their own,
' so the same BaseDate must be used when writing, reading and decoding.
Imports System.IO
Imports System.IO.Compression
Imports System.Globalization

''' <summary>
'''  Stores and retrieves binary large objects that are stored in a database.
''' </summary>
Public Class clsBlob
    ''' <summary>
    ''' Values name the byte layouts handled below; Null means no BLOB and File means bytes kept
    ''' as-is with no time series decoding.
    ''' </summary>
    Public Enum enumBlobType
        Null = 0
        File = 1
        TimeSeriesOffset = 2
        TimeSeriesDates = 3
        ValueSeries = 4
    End Enum

    ''' <summary>
    ''' Matching is case-insensitive; an empty name gives Null and any name other than the three
    ''' series codes is treated as File.
    ''' </summary>
    Public Shared Function BlobType(ObjectName As String) As enumBlobType
        Select Case ObjectName.ToUpper
            Case ""
                BlobType = enumBlobType.Null
            Case "TMSER"
                BlobType = enumBlobType.TimeSeriesOffset
            Case "DTSER"
                BlobType = enumBlobType.TimeSeriesDates
            Case "VLSER"
                BlobType = enumBlobType.ValueSeries
            Case Else
                BlobType = enumBlobType.File
        End Select
    End Function

    ''' <summary>
    ''' Null and File both map to an empty name, so BlobType(BlobName(File)) returns Null rather
    ''' than File.
    ''' </summary>
    Public Shared Function BlobName(ObjectType As enumBlobType) As String
        Select Case ObjectType
            Case enumBlobType.TimeSeriesOffset
                BlobName = "TMSER"
            Case enumBlobType.TimeSeriesDates
                BlobName = "DTSER"
            Case enumBlobType.ValueSeries
                BlobName = "VLSER"
            Case Else
                BlobName = ""
        End Select
    End Function

    ''' <summary>
    '''  Save the BLOB data to a file.
    ''' </summary>
    ''' <param name="ObjectType">Type of data stored: ValueSeries, TimeSeriesDates, TimeSeriesOffset, File.</param>
    ''' <param name="FileName">Name of file to write to.</param>
    ''' <param name="Data">A binary array to be saved.</param>
    ''' <param name="BaseDate">The date/time that is used for the zero value in time series offsets.</param>
    Public Shared Sub SaveBlob(ObjectType As clsBlob.enumBlobType, ByRef FileName As String,
                               Data As Byte(),
                               Optional BaseDate As DateTime = #12:00:00 PM#)

        Select Case ObjectType
            Case enumBlobType.File
                ' File BLOBs are written byte for byte, overwriting any existing file, whatever
                ' the extension.
                My.Computer.FileSystem.WriteAllBytes(FileName, Data, False)
            Case Else

                ' Nothing for a DateTime is DateTime.MinValue, so only an explicit 0001-01-01
                ' 00:00:00 stops here; the default, noon on that same day, passes.
                If BaseDate = Nothing Then
                    Exit Sub
                End If


                ' The extension picks the output: .TSF gets text, .TSB gets the raw bytes, and any
                ' other extension writes nothing for a series.
                If Path.GetExtension(FileName).ToUpper = ".TSF" Then
                    Dim objSW As New StreamWriter(FileName)
                    Try
                    ' This header line is why LoadBlob starts parsing at line index 1.
                    objSW.WriteLine("Date_Time" & ControlChars.Tab & "Result")
                    Dim strDate As String
                    Select Case ObjectType
                        Case enumBlobType.TimeSeriesDates
                            ' Each 12-byte record holds an Int64 from DateTime.ToBinary at offset
                            ' 0 and a Single at offset 8; 36 bytes give three lines.
                            For i As Integer = 0 To CInt(Data.Length / 12) - 1
                                Dim dteTemp As DateTime
                                dteTemp = Date.FromBinary(System.BitConverter.ToInt64(Data, i * 12))
                                Dim fltValue As Single
                                fltValue = System.BitConverter.ToSingle(Data, i * 12 + 8)
                                strDate = dteTemp.ToString("yyyy-MM-dd HH:mm:ss")
                                ' Values are rounded to six decimals and formatted with the
                                ' invariant culture, so LoadBlob's invariant parse reads them back
                                ' with a dot decimal separator.
                                objSW.WriteLine(strDate & ControlChars.Tab & Math.Round(fltValue, 6).ToString(CultureInfo.InvariantCulture))

                            Next
                        Case enumBlobType.TimeSeriesOffset
                            ' Each 8-byte record is an Int32 count of seconds after BaseDate and a
                            ' Single; an offset of 3600 with BaseDate 2000-01-01 00:00:00 prints
                            ' 2000-01-01 01:00:00.
                            For i As Integer = 0 To CInt(Data.Length / 8) - 1

                                Dim intTm As Integer
                                intTm = System.BitConverter.ToInt32(Data, i * 8)
                                Dim fltValue As Single
                                fltValue = System.BitConverter.ToSingle(Data, i * 8 + 4)
                                strDate = BaseDate.AddSeconds(intTm).ToString("yyyy-MM-dd HH:mm:ss")
                                objSW.WriteLine(strDate & ControlChars.Tab & Math.Round(fltValue, 6).ToString(CultureInfo.InvariantCulture))
                            Next
                        Case enumBlobType.ValueSeries

                            ' The first four bytes hold the step, so a 20-byte array gives ct = 4
                            ' values.
                            Dim ct As Integer = Data.Length / 4 - 1
                            Dim intInc As Integer
                            intInc = System.BitConverter.ToInt32(Data, 0)
                            For i As Integer = 0 To ct - 1

                                Dim fltValue As Single
                                fltValue = System.BitConverter.ToSingle(Data, i * 4 + 4)
                                ' Times are not stored per value: value i is placed at BaseDate
                                ' plus i steps, so with a step of 3600 the four values fall at
                                ' BaseDate, +1 h, +2 h and +3 h.
                                strDate = BaseDate.AddSeconds(intInc * i).ToString("yyyy-MM-dd HH:mm:ss")
                                objSW.WriteLine(strDate & ControlChars.Tab & Math.Round(fltValue, 6).ToString(CultureInfo.InvariantCulture))
                            Next
                    End Select
                    Finally
                    ' Reached even if BitConverter throws on a short array, so the file handle is
                    ' released.
                    objSW.Close()
                    objSW.Dispose()
                    End Try


                ElseIf Path.GetExtension(FileName).ToUpper = ".TSB" Then
                    ' LoadBlob always switches to the .tsf name, so a file written here is not
                    ' read back by it.
                    My.Computer.FileSystem.WriteAllBytes(FileName, Data, False)
                End If
        End Select
    End Sub

    Public Shared Sub SaveBlob(ObjectName As String, ByRef FileName As String,
                                   Data As Byte(),
                                   Optional BaseDate As DateTime = #12:00:00 PM#)
        ' Resolves the name through BlobType, so unknown names are saved as plain files.
        SaveBlob(BlobType(ObjectName), FileName, Data, BaseDate)
    End Sub

    ''' <summary>
    ''' Returns Nothing for Null or when the .tsf file is missing; NumRec receives the number of
    ''' accepted lines and FirstResult the first accepted value, or NaN if none.
    ''' </summary>
    Public Shared Function LoadBlob(ObjectType As enumBlobType, ByVal FileName As String,
                                    Optional BaseDate As DateTime = #12:00:00 PM#,
                                    Optional ByRef NumRec As Integer = 0,
                                    Optional ByRef FirstResult As Double = Double.NaN) As Byte()

        Select Case ObjectType
            Case enumBlobType.Null
                Return Nothing
            Case enumBlobType.File
                Return My.Computer.FileSystem.ReadAllBytes(FileName)
            Case Else
                ' Whatever extension the caller passes, series are always read from the .tsf file
                ' of the same name, which is the text form SaveBlob writes.
                FileName = Path.ChangeExtension(FileName, "tsf")
                If My.Computer.FileSystem.FileExists(FileName) Then
                    ' CRLF is collapsed to CR before splitting, so Windows line endings do not
                    ' leave empty entries between lines.
                    Dim allLines As String() = My.Computer.FileSystem.ReadAllText(FileName).Replace(ControlChars.CrLf, ControlChars.Cr) _
                                               .Split(ControlChars.Cr)
                    ' Subtracts the header and the empty entry after the final line break: a
                    ' header plus three data lines ending in CRLF split into five entries, giving
                    ' 3.
                    Dim intRecords As Integer = allLines.Length - 2
                    Dim FirstValue As Double = Double.NaN
                    Dim arData As Byte() = Nothing

                    Select Case ObjectType
                        Case enumBlobType.TimeSeriesDates
                            ' The array is sized once from the line count; lines rejected later
                            ' lower intRecords but do not shrink the array.
                            ReDim arData(0 To intRecords * 12 - 1)
                        Case enumBlobType.TimeSeriesOffset
                            ReDim arData(0 To intRecords * 8 - 1)
                        Case enumBlobType.ValueSeries
                            ' Four extra bytes at the front hold the value-series step.
                            ReDim arData(0 To 4 + intRecords * 4 - 1)
                    End Select

                    ' BaseOffset holds the step between the first two value-series lines, and
                    ' BaseValueSeriesDate holds the date of the previous accepted line;
                    ' ValuesStarted and BaseFound record whether the first and second lines have
                    ' been seen.
                    Dim BaseOffset As Integer = 0
                    Dim BaseValueSeriesDate As DateTime = Nothing
                    Dim ValuesStarted As Boolean = False
                    Dim BaseFound As Boolean = False
                    Dim culture As CultureInfo = CultureInfo.InvariantCulture

                    ' Read and parse the file data into native Date + Single pairs in file order
                    For i As Integer = 1 To allLines.Length - 2
                                                             ' Line i always writes to slot i - 1, so the byte
                                                             ' order follows the file order. Fields may be separated by a comma
                                                             ' or a tab, and a line without exactly two fields is
                                                             ' skipped.
                                                             Dim s() As String = allLines(i).Split(","c, ControlChars.Tab)
                                                             If s.Length <> 2 Then
                                                                 intRecords -= 1
                                                             Else
                                                                 Select Case ObjectType
                                                                     Case enumBlobType.TimeSeriesDates
                                                                         Dim dteTemp As Date = Date.MinValue
                                                                         ' Dates must match SaveBlob's format exactly; any
                                                                         ' other form makes the line count as rejected.
                                                                         If Not Date.TryParseExact(s(0), "yyyy-MM-dd HH:mm:ss", culture, DateTimeStyles.None, dteTemp) Then
                                                                             intRecords -= 1
                                                                         Else
                                                                             Dim fltValue As Single = Single.MinValue
                                                                             ' NumberStyles.Float with the invariant culture
                                                                             ' accepts a sign, a dot decimal and an exponent, but
                                                                             ' not thousands separators.
                                                                             If Not Single.TryParse(s(1), NumberStyles.Float, culture, fltValue) Then
                                                                                 intRecords -= 1
                                                                             Else
                                                                                 ' FirstValue comes only from the first line whose
                                                                                 ' date and value both parse.
                                                                                 If Double.IsNaN(FirstValue) Then FirstValue = fltValue
                                                                                 ' ToBinary keeps the DateTime Kind, matching the
                                                                                 ' FromBinary read in GetBlobTimeSeries.
                                                                                 Array.Copy(System.BitConverter.GetBytes(dteTemp.ToBinary), 0, arData, (i - 1) * 12, 8)
                                                                                 Array.Copy(System.BitConverter.GetBytes(fltValue), 0, arData, (i - 1) * 12 + 8, 4)
                                                                             End If
                                                                         End If
                                                                     Case enumBlobType.TimeSeriesOffset
                                                                         Dim dteTemp As Date = Date.MinValue
                                                                         If Not Date.TryParseExact(s(0), "yyyy-MM-dd HH:mm:ss", culture, DateTimeStyles.None, dteTemp) Then
                                                                             intRecords -= 1
                                                                         Else
                                                                             ' The difference in seconds is converted to Integer:
                                                                             ' with BaseDate 2000-01-01 00:00:00, a line at
                                                                             ' 01:00:00 stores 3600, and dates before BaseDate
                                                                             ' give negative offsets.
                                                                             Dim intTm As Integer = dteTemp.Subtract(BaseDate).TotalSeconds
                                                                             Dim fltValue As Single = Single.MinValue
                                                                             If Not Single.TryParse(s(1), NumberStyles.Float, culture, fltValue) Then
                                                                                 intRecords -= 1
                                                                             Else
                                                                                 If Double.IsNaN(FirstValue) Then FirstValue = fltValue
                                                                                 Array.Copy(System.BitConverter.GetBytes(intTm), 0, arData, (i - 1) * 8, 4)
                                                                                 Array.Copy(System.BitConverter.GetBytes(fltValue), 0, arData, (i - 1) * 8 + 4, 4)
                                                                             End If
                                                                         End If
                                                                     Case enumBlobType.ValueSeries
                                                                         Dim dteTemp As Date = Date.MinValue
                                                                         If Not Date.TryParseExact(s(0), "yyyy-MM-dd HH:mm:ss", culture, DateTimeStyles.None, dteTemp) Then
                                                                             intRecords -= 1
                                                                         Else
                                                                             Dim intDiff As Integer = dteTemp.Subtract(BaseDate).TotalSeconds
                                                                             Dim fltValue As Single = Single.MinValue
                                                                             If Not Single.TryParse(s(1), NumberStyles.Float, culture, fltValue) Then
                                                                                 intRecords -= 1
                                                                             Else
                                                                                 ' The first accepted line only records its value and
                                                                                 ' date, because the step is not known until the
                                                                                 ' second.
                                                                                 If Not ValuesStarted Then
                                                                                     ValuesStarted = True
                                                                                 ElseIf Not BaseFound Then
                                                                                     BaseFound = True
                                                                                     ' The step is the gap between the second and first
                                                                                     ' accepted dates, e.g. 01:00:00 minus 00:00:00 gives
                                                                                     ' 3600; every later line must keep this gap.
                                                                                     BaseOffset = dteTemp.Subtract(BaseValueSeriesDate).TotalSeconds
                                                                                     ' The header receives the second line's seconds
                                                                                     ' after BaseDate. This equals the step when the
                                                                                     ' first line falls on BaseDate: with BaseDate 00:00
                                                                                     ' and lines at 00:00 and 01:00, it stores 3600.
                                                                                     Array.Copy(System.BitConverter.GetBytes(intDiff), 0, arData, 0, 4)
                                                                                 ElseIf dteTemp.Subtract(BaseValueSeriesDate).TotalSeconds <> BaseOffset Then
                                                                                     ' Invalid: an irregular step cannot be a value series,
                                                                                     ' so the whole file is read again as offsets instead
                                                                                     ObjectType = enumBlobType.TimeSeriesOffset
                                                                                     ' NumRec and FirstResult are passed on by reference,
                                                                                     ' so the offset read sets them for the original
                                                                                     ' caller, and its array replaces this one.
                                                                                     Return LoadBlob(ObjectType, FileName, BaseDate, NumRec, FirstResult)
                                                                                 End If

                                                                                 If Double.IsNaN(FirstValue) Then FirstValue = fltValue
                                                                                 Array.Copy(System.BitConverter.GetBytes(fltValue), 0, arData, 4 + (i - 1) * 4, 4)
                                                                                 ' Each accepted date becomes the reference for the
                                                                                 ' next gap check.
                                                                                 BaseValueSeriesDate = dteTemp
                                                                             End If
                                                                         End If
                                                                 End Select
                                                             End If
                                                         Next

                    NumRec = intRecords
                    FirstResult = FirstValue
                    Return arData
                Else
                    Return Nothing
                End If
        End Select
    End Function

    ''' <summary>
    ''' Gives the same outputs as LoadBlob, but the bytes come from a hexadecimal string and are
    ''' returned exactly as decoded; the series is decoded only to fill NumRec and FirstResult.
    ''' </summary>
    Public Shared Function LoadBlobHex(ObjectType As enumBlobType, hex As String,
                                       Optional BaseDate As DateTime = #12:00:00 PM#,
                                       Optional ByRef NumRec As Integer = 0,
                                       Optional ByRef FirstResult As Double = Double.NaN) As Byte()

        Select Case ObjectType
            Case enumBlobType.Null
                Return Nothing
            Case enumBlobType.File
                Return ConvertHexStringToByteArray(hex)
            Case Else
                Dim tsBlob() As Byte = ConvertHexStringToByteArray(hex)
                Dim tsArray As List(Of Tuple(Of DateTime, Single)) = GetBlobTimeSeries(ObjectType, tsBlob, BaseDate)
                NumRec = tsArray.Count
                ' Needs at least one record; an empty series makes tsArray(0) raise
                ' ArgumentOutOfRangeException.
                FirstResult = tsArray(0).Item2
                Return tsBlob
        End Select

    End Function

    ''' <summary>
    ''' Each pair of characters becomes one byte, so "0AFF" gives {10, 255}; an empty string gives
    ''' an empty array.
    ''' </summary>
    Public Shared Function ConvertHexStringToByteArray(hexString As String) As Byte()
        If hexString.Length Mod 2 <> 0 Then
            Throw New System.ArgumentException(String.Format(CultureInfo.InvariantCulture, "The binary key cannot have an odd number of digits: {0}", hexString))
        End If

        Dim byteArray(0 To hexString.Length / 2 - 1) As Byte
        For index As Integer = 0 To byteArray.Length - 1
            Dim byteValue As String = hexString.Substring(index * 2, 2)
            ' HexNumber accepts upper or lower case digits; a pair with any other character throws
            ' FormatException.
            byteArray(index) = Byte.Parse(byteValue, Globalization.NumberStyles.HexNumber,
                                          CultureInfo.InvariantCulture)
        Next

        Return byteArray
    End Function

    ''' <summary>
    ''' Produces raw deflate data with no gzip or zlib header, which is the form Decompress expects.
    ''' </summary>
    Public Shared Function Compress(arByte As Byte()) As Byte()
        Dim mstmDst As New MemoryStream
        Using defStream As New DeflateStream(mstmDst, CompressionLevel.Optimal)
            defStream.Write(arByte, 0, arByte.Length)
        End Using
        ' ToArray is called after the Using block because disposing the DeflateStream writes the
        ' final compressed block; MemoryStream.ToArray still works once the stream is closed.
        Return mstmDst.ToArray
    End Function

    Public Shared Function Decompress(arByte As Byte()) As Byte()
        Dim mstmSrc As New MemoryStream(arByte)
        Dim mstmDst As New MemoryStream
        ' Input that is not deflate data raises InvalidDataException while copying.
        Using defStream As New DeflateStream(mstmSrc, CompressionMode.Decompress)
            defStream.CopyTo(mstmDst)
        End Using
        Return mstmDst.ToArray
    End Function

    ''' <summary>
    ''' Decodes a packed array into date and value pairs using the same layouts SaveBlob writes as
    ''' text; Null, File and any other type give Nothing.
    ''' </summary>
    Public Shared Function GetBlobTimeSeries(ObjectType As enumBlobType, Data As Byte(), BaseDate As DateTime) As List(Of Tuple(Of DateTime, Single))
        Dim arResults As New List(Of Tuple(Of DateTime, Single))
        Select Case ObjectType
            Case enumBlobType.TimeSeriesDates
                For i As Integer = 0 To CInt(Data.Length / 12) - 1
                    Dim dteTemp As DateTime
                    dteTemp = Date.FromBinary(System.BitConverter.ToInt64(Data, i * 12))
                    Dim fltValue As Single
                    fltValue = System.BitConverter.ToSingle(Data, i * 12 + 8)
                    arResults.Add(New Tuple(Of DateTime, Single)(dteTemp, fltValue))
                Next
                Return arResults
            Case enumBlobType.TimeSeriesOffset
                For i As Integer = 0 To CInt(Data.Length / 8) - 1

                    Dim intTm As Integer
                    intTm = System.BitConverter.ToInt32(Data, i * 8)
                    Dim fltValue As Single
                    fltValue = System.BitConverter.ToSingle(Data, i * 8 + 4)
                    arResults.Add(New Tuple(Of DateTime, Single)(BaseDate.AddSeconds(intTm), fltValue))
                Next
                Return arResults
            Case enumBlobType.ValueSeries

                Dim ct As Integer = Data.Length / 4 - 1
                Dim intInc As Integer
                intInc = System.BitConverter.ToInt32(Data, 0)
                For i As Integer = 0 To ct - 1

                    Dim fltValue As Single
                    fltValue = System.BitConverter.ToSingle(Data, i * 4 + 4)
                    ' Value i is dated BaseDate plus i times the stored step.
                    arResults.Add(New Tuple(Of DateTime, Single)(BaseDate.AddSeconds(intInc * i), fltValue))
                Next
                Return arResults
            Case Else
                Return Nothing
        End Select
    End Function

    Public Shared Function GetBlobTimeSeries(ObjectTypeName As String, Data As Byte(), BaseDate As DateTime) As List(Of Tuple(Of DateTime, Single))
        ' Unknown names resolve to File, which returns Nothing.
        Return GetBlobTimeSeries(BlobType(ObjectTypeName), Data, BaseDate)
    End Function

    ''' <summary>
    ''' Counts records from the array length alone, without decoding: 36 bytes of TimeSeriesDates or
    ''' 24 bytes of TimeSeriesOffset give 3, and 16 bytes of ValueSeries give 3 after the 4-byte
    ''' step.
    ''' </summary>
    Public Shared Function GetBlobTimeSeriesSize(ObjectType As enumBlobType, Data As Byte()) As Integer
        Dim TSArray As New List(Of Tuple(Of DateTime, Single))

        Select Case ObjectType
            Case enumBlobType.TimeSeriesDates
                GetBlobTimeSeriesSize = Data.Length / 12
            Case enumBlobType.TimeSeriesOffset
                GetBlobTimeSeriesSize = Data.Length / 8
            Case enumBlobType.ValueSeries
                GetBlobTimeSeriesSize = Data.Length / 4 - 1
            Case Else
                GetBlobTimeSeriesSize = 0
        End Select
    End Function

    Public Shared Function GetBlobTimeSeriesSize(ObjectName As String, Data As Byte()) As Integer
        Return GetBlobTimeSeriesSize(BlobType(ObjectName), Data)
    End Function

End Class
