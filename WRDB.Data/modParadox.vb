' Reads and writes block-structured table files through BinaryReader and BinaryWriter. A fixed
' 120-byte header is mapped onto PDoxHeader by reflection in ReadStructure and WriteStructure. A
' variable part follows it and is held in PDoxHeader2. To read, a caller runs GetHeader, then
' GetNextRecord repeatedly; each record's values are decoded by GetField into the shared mItems
' list. To write, a caller runs InitializeHeader, then PutNextRecord per record (encoded by
' PutField), then WriteBlock with IsLastBlock True for the final block, and PutHeader last so the
' counts it writes are final. Static locals in the two record methods hold the position of one
' read and one write at a time.
Imports System.Runtime.InteropServices
Imports System.IO
Public Module modParadox

#Region "Structure Definitions"

    ''' <summary>
    ''' Fields go to and from disk in the order GetFields returns them, and the layout assumes that
    ''' is declaration order. The width comes from the declared type: UInteger 2 bytes, Integer 4,
    ''' Short 2, Byte and Byte-based enums 1. Summed, these give 120 bytes, which is why fldInfoPtr
    ''' is 120. Adding, removing or retyping a field shifts every later offset.
    ''' </summary>
    Public Structure PDoxHeader
        Public recordSize As UInteger               ' u-16 Record size in bytes (lo byte first!)
        Public headerSize As UInteger               ' u-16 Header size in bytes (lo byte first!)
        Public fileType As enumFileType             ' u-8 File type
        Public blockSizeCode As enumBlockSize       ' u-8 File block size in KB
        Public numRecords As Integer                ' s-32 Number of records in file
        Public nextBlock As UInteger                ' u-16 Next Available Block
        Public fileBlocks As UInteger               ' u-16 Number of File Blocks
        Public firstBlock As UInteger               ' u-16 First Data Block
        Public lastBlock As UInteger                ' u-16 Last Data Block
        Public unknown12x13 As UInteger             ' u-16 Unknown
        Public modifiedFlags1 As Byte               ' u-8 Modified Flags
        Public indexFieldNumber As Byte             ' u-8
        Public primaryIndexWorkspace As Integer     ' u-32
        Public unknownPtr1A As Integer              ' u-32
        Public unknown1Ex1F As Short                ' u-16
        Public unknown20 As Byte                    ' u-8
        Public numFields As Short                   ' u-16 Number of fields in the table
        Public primaryKeyFields As Short            ' u-16 Primary key fields
        Public encryption1 As Integer               ' u-32 Reserved (encryption status)
        Public sortOrder As Byte                    ' u-8 Sort order ID
        Public modifiedFlags2 As Byte               ' u-8 Modified flags
        Public unknown2Bx2C As Short                ' u-16
        Public changeCount1 As Byte                 ' u-8
        Public changeCount2 As Byte                 ' u-8
        Public unknown2F As Byte                    ' u-8
        Public tableNamePtrPtr As Integer           ' u-32
        Public fldInfoPtr As Integer                ' u-32 Offset into header of field information
        Public writeProtected As Byte               ' u-8
        Public fileVersionID As enumFileVersion     ' u-8
        Public maxBlocks As UInteger                ' u-16
        Public unknown3C As Byte                    ' u-8
        Public auxPassuintegers As Byte             ' u-8
        Public unknown3Ex3F As Short                ' u-16
        Public cryptInfoStartPtr As Integer         ' u-32
        Public cryptInfoEndPtr As Integer           ' u-32
        Public unknown48 As Byte                    ' u-8
        Public autoIncVal As Integer                ' s-32
        Public unknown4Dx4E As Short                ' u-16
        Public indexUpdateRequired As Byte          ' u-8
        Public unknown50x53 As Integer              ' u-32
        Public unknown54 As Byte                    ' u-8
        Public refIntegrity As Byte                 ' u-8 Referential integrity
        Public unknown56x57 As Short                ' u-16
        Public fileVerID2 As Short                  ' u-16
        Public fileVerID3 As Short                  ' u-16
        Public encryption2 As Integer               ' u-32
        Public fileUpdateTime As Integer            ' u-16
        Public hiFieldID As UInteger                ' u-16
        Public hiFieldIDinfo As UInteger            ' u-16
        Public sometimesNumFields As Short          ' u-16
        Public dosCodePage As UInteger              ' u-16 MS-DOS Code Page
        Public unknown6Cx6F As Integer              ' u-32
        Public changeCount4 As Short                ' u-16
        Public unknown72x73 As Short                ' u-16
        Public unknown74x77 As Integer              ' u-16
    End Structure

    ''' <summary>
    ''' Occupies two bytes on disk, type then size, with one entry per field directly after the
    ''' fixed header.
    ''' </summary>
    Public Structure FldInfoRec
        Public fType As enumFieldType               ' u-8 Field Type
        Public fSize As Byte                        ' u-8 Field Size
    End Structure

    ''' <summary>
    ''' Every array is indexed by field position, so index f in each array describes the same field.
    ''' </summary>
    Public Structure PDoxHeader2
        Public fieldInfo() As FldInfoRec
        Public tableNamePtr As Integer
        Public fieldNamePtr() As Integer
        Public tableName As String
        Public fieldName() As String
        Public fieldNumber() As Integer
        Public sortOrderStr As String
    End Structure

    ''' <summary>
    ''' On disk a block is a 6-byte prefix (next, prev, lastRecOffset at 2 bytes each) followed by
    ''' fileData, which is block size minus 6 bytes long.
    ''' </summary>
    Public Structure PDoxDataBlock
        Public nextBlock As UInteger                ' u-16 Next block number (block numbering starts at 1)
        Public prevBlock As UInteger                ' u-16 Prev block number
        Public lastRecOffset As Integer             ' s-16 Address of last record in block
        Public fileData() As Byte                   ' This is the data
    End Structure

    ''' <summary>
    ''' Receives the decoded values of the latest record from GetNextRecord and is cleared at the
    ''' start of each call, so callers must consume it before reading the next record.
    ''' </summary>
    Public mItems As New List(Of Object)
#End Region

#Region "Enumerated Types"

    Public Enum enumFileVersion As Byte
        v3 = 3
        v35 = 4                                     ' Version 3.5
        v4_1 = 5
        v4_2 = 6
        v4_3 = 7
        v4_4 = 8
        v4_5 = 9
        v5_1 = 10
        v5_2 = 11

        ''' <summary>
        ''' Aliases: v4 has the same byte as v4_5 and v5 the same as v5_2.
        ''' </summary>
        v4 = v4_5
        v5 = v5_2
        v7 = 12
    End Enum

    ''' <summary>
    ''' These values are stored through the Short fields fileVerID2 and fileVerID3, so they occupy
    ''' two bytes on disk.
    ''' </summary>
    Public Enum enumFileVersion2 As Integer        ' u-16 File version ID
        v4 = 265
        v5 = 267
        v7 = 268
    End Enum

    Public Enum enumFileType As Byte               ' u-8 File type
        IndexedDB = 0                              ' Indexed .DB
        PrimaryPX = 1                              ' Primary Index .PX
        NonIndexedDB = 2                           ' Non-indexed .DB
        SecondaryNonIncrXnn = 3                    ' Nonincrementing Secondary index file .Xnn
        SecondaryYnn = 4                           ' Incrementing Secondary index file .Ynn
        SecondaryIncrXnn = 5                       ' Incrementing Secondary index file .Xnn
        SecondaryNonIncrXGn = 6                    ' Nonincrementing Secondary index file .XGn
        SecondaryYGn = 7                           ' Incrementing Secondary index file .YGn
        SecondaryIncrXGn = 8                       ' Incrementing Secondary index file .XGn
    End Enum

    Public Enum enumFieldType As Byte              ' u-8 Field Type
        pxfAlpha = 1
        pxfDate = 2
        pxfShort = 3
        pxfLong = 4
        pxfCurrency = 5
        pxfNumber = 6
        pxfLogical = 9
        pxfMemoBLOb = 12
        pxfBLOb = 13
        pxfFmtMemoBLOb = 14
        pxfOLE = 15
        pxfGraphic = 16
        pxfTime = 20
        pxfTimestamp = 21
        pxfAutoInc = 22     ' &H16  Autoincrement Long
        pxfBCD = 23 ' Binary Coded Decimal
        pxfBytes = 24
    End Enum

    ''' <summary>
    ''' Block byte size is computed throughout as code * 1024; for example &amp;H10 is 16, which
    ''' gives 16384.
    ''' </summary>
    Public Enum enumBlockSize As Byte
        _1024 = 1
        _2048 = 2
        _3072 = 3
        _4096 = 4
        _16384 = &H10
        _32768 = &H11
    End Enum

#End Region

    ' Returns True if the block size code is within the supported range
    Private Function FileFormatIsOK(ByVal Hdr As PDoxHeader) As Boolean

        ' Accepts codes 1 to 4 only, so the 16384-byte code that InitializeHeader sets is outside
        ' this range.
        Return ((Hdr.blockSizeCode >= 1) And (Hdr.blockSizeCode <= 4))

    End Function


    ' Returns True if the Paradox file structure is encrypted
    Private Function FileIsEncrypted(ByVal Hdr As PDoxHeader) As Boolean

        ' Version 3.5 or older, or a file type other than 0, 2, 3 or 5, selects encryption1;
        ' anything else selects encryption2. A v7 NonIndexedDB header (type 2) therefore reads
        ' encryption2.
        If ((Hdr.fileVersionID <= enumFileVersion.v35) Or Not ItemIn(Hdr.fileType, 0, 2, 3, 5)) Then
            Return (Not Hdr.encryption1 = 0)
        Else
            Return (Not Hdr.encryption2 = 0)
        End If

    End Function

    ' Initializes a Paradox file header based on the table name and fields passed
    Public Sub InitializeHeader(ByVal TableName As String, ByVal FieldList As List(Of clsParadoxField),
ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2)

        ' Builds a new non-indexed v7 header with 16384-byte blocks and data starting at byte
        ' 2048. Fields the module does not interpret get fixed values written as-is.
        Hdr.blockSizeCode = enumBlockSize._16384
        Hdr.dosCodePage = 850
        ' For the v7 non-indexed header built here, FileIsEncrypted reads encryption2 (left 0),
        ' not this field.
        Hdr.encryption1 = &HFF00FF00

        Hdr.fileType = enumFileType.NonIndexedDB
        Hdr.fileVerID2 = enumFileVersion2.v7
        Hdr.fileVerID3 = enumFileVersion2.v7
        Hdr.fileVersionID = enumFileVersion.v7

        Hdr.fldInfoPtr = 120
        ' Data block 1 starts at this offset, so everything PutHeader writes after the fixed 120
        ' bytes must fit before it.
        Hdr.headerSize = 2048
        Hdr.hiFieldID = 16
        Hdr.hiFieldIDinfo = 507

        Hdr.numFields = FieldList.Count
        Hdr.recordSize = 0
        Hdr.sortOrder = 0
        Hdr.tableNamePtrPtr = 0

        Hdr.unknown12x13 = 3
        Hdr.unknown3Ex3F = 3871
        Hdr.unknown50x53 = 162304
        Hdr.unknown56x57 = 32
        Hdr.unknown6Cx6F = 35193089

        ' An empty FieldList gives zero-length arrays and a record size of 0.
        ReDim Hdr2.fieldInfo(FieldList.Count - 1)
        ReDim Hdr2.fieldName(FieldList.Count - 1)
        ReDim Hdr2.fieldNamePtr(FieldList.Count - 1)
        ReDim Hdr2.fieldNumber(FieldList.Count - 1)
        ' The trailing Chr(0) is stored in the string itself; PutHeader adds another zero after
        ' it.
        Hdr2.sortOrderStr = "ascii" & Chr(0)
        Hdr2.tableName = TableName
        Hdr2.tableNamePtr = 0

        For f As Integer = 0 To FieldList.Count - 1
            With Hdr2.fieldInfo(f)
                .fSize = FieldList(f).fSize
                .fType = FieldList(f).fType
                ' A record is the fields laid end to end, so its size is the sum of their widths.
                ' Example: Alpha 10 + Number 8 + Short 2 gives 20.
                Hdr.recordSize += .fSize
            End With
            Hdr2.fieldName(f) = FieldList(f).fName
            Hdr2.fieldNamePtr(f) = 0
            ' Field numbers are 1-based.
            Hdr2.fieldNumber(f) = f + 1
        Next
    End Sub

    ' Populates the structures by (deserialising) reading the headers
    Public Function GetHeader(ByRef br As BinaryReader, ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2) _
        As Boolean

        ' ReadStructure seeks to 0 and fills Hdr, which leaves the stream at byte 120, where field
        ' info starts; every later read here is sequential from that point.
        modParadox.ReadStructure(br, Hdr)

        ' Overwritten with 120 whatever the file holds; reading does not seek to it anyway.
        Hdr.fldInfoPtr = 120
        ReDim Hdr2.fieldInfo(Hdr.numFields - 1)
        For f As Integer = 0 To Hdr.numFields - 1
            With Hdr2.fieldInfo(f)
                .fType = br.ReadByte
                .fSize = br.ReadByte
            End With
        Next

        ' The pointers are kept but never used for seeking; reading them only advances past 4 + 4
        ' * numFields bytes.
        Hdr2.tableNamePtr = br.ReadInt32
        ReDim Hdr2.fieldNamePtr(Hdr.numFields - 1)
        For f As Integer = 0 To Hdr.numFields - 1
            Hdr2.fieldNamePtr(f) = br.ReadInt32
        Next

        ' Reads characters until the NUL terminator, through the reader's text encoding.
        Hdr2.tableName = ""
        While br.PeekChar <> 0
            Hdr2.tableName += br.ReadChar
        End While

        ' Skips the zero padding after the table name (PutHeader pads it to 261 bytes), so the
        ' first field name begins at the first non-zero byte.
        While br.PeekChar = 0
            br.ReadByte()
        End While

        ReDim Hdr2.fieldName(Hdr.numFields - 1)
        ' Each name is read up to the next NUL, then ReadChar consumes that terminator.
        ' fieldName(f) starts as Nothing, and VB string concatenation treats it as empty.
        For f As Integer = 0 To Hdr.numFields - 1
            Dim Ch As Char
            Do
                Ch = br.ReadChar
                Hdr2.fieldName(f) += Ch
            Loop While br.PeekChar <> 0
            br.ReadChar()
        Next

        ReDim Hdr2.fieldNumber(Hdr.numFields - 1)
        For f As Integer = 0 To Hdr.numFields - 1
            Hdr2.fieldNumber(f) = br.ReadInt16
        Next

        ' Reads up to the terminator and leaves it unread.
        Hdr2.sortOrderStr = ""
        While br.PeekChar <> 0
            Hdr2.sortOrderStr += br.ReadChar
        End While

        ' The only return path is True; read failures surface as exceptions from the reader or
        ' ReadStructure.
        Return True

    End Function

    ''' <summary>
    ''' Reads one record per call into mItems. Start with BlockNum 0. Pass the same Block each time,
    ''' because its nextBlock drives the chain. False means the chain has ended. LoadedBlock, RecNum
    ''' and Ptr are static, so they persist across calls and across files until BlockNum 0 resets
    ''' them.
    ''' </summary>
    Public Function GetNextRecord(ByRef br As BinaryReader, ByRef Hdr As PDoxHeader, ByVal Hdr2 As PDoxHeader2,
        ByRef Block As PDoxDataBlock, ByRef BlockNum As Integer) As Boolean

        Static LoadedBlock As Integer
        Static RecNum As Integer
        Static Ptr As Integer

        mItems.Clear()

        ' A reload happens on a fresh start, or after the end-of-block step below has moved
        ' BlockNum away from LoadedBlock.
        If (BlockNum = 0) Or (Not (BlockNum = LoadedBlock)) Then

            If BlockNum = 0 Then
                BlockNum = 1

            Else
                ' Read in the next block
                BlockNum = Block.nextBlock
                ' A nextBlock of 0 marks the last block (WriteBlock writes 0 there), so the read
                ' ends with mItems already cleared.
                If BlockNum = 0 Then
                    Return False
                End If

            End If

            ' Offset = headerSize + (BlockNum - 1) * blockSizeCode * 1024. Example: 2048 + 2 * 16
            ' * 1024 = 34816 for block 3.
            br.BaseStream.Seek(Hdr.headerSize + (BlockNum - 1) * Hdr.blockSizeCode * 1024, SeekOrigin.Begin)
            Block.nextBlock = br.ReadUInt16
            Block.prevBlock = br.ReadUInt16
            Block.lastRecOffset = br.ReadInt16

            ' The ReDim only sets the length to request; ReadBytes then replaces the array and may
            ' return fewer bytes near the end of the file.
            ReDim Block.fileData(Hdr.blockSizeCode * 1024 - 6 - 1)
            Block.fileData = br.ReadBytes(Block.fileData.Length)

            Ptr = 0
            RecNum = 0
            LoadedBlock = BlockNum

        End If

        ' GetField advances Ptr by each field's width, so the fields must be decoded in order.
        For f As Integer = 0 To Hdr.numFields - 1
            mItems.Add(GetField(Hdr, Hdr2, Block, Ptr, f))
        Next

        RecNum += 1

        ' lastRecOffset / recordSize is the 0-based index of the block's last record, computed
        ' with floating division. Example: 40 / 20 = 2, so after the third record RecNum is 3.
        ' BlockNum is then bumped, and on the next call the mismatch with LoadedBlock follows
        ' Block.nextBlock rather than this incremented value.
        If RecNum > (Block.lastRecOffset / Hdr.recordSize) Then
            BlockNum += 1
        End If

        Return True

    End Function


    ' Evaluates the passed field to the appropriate datatype
    Public Function GetField(ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2, ByRef Block As PDoxDataBlock, ByRef ptr As Integer, ByVal f As Integer) As Object

        ' Copies the field's bytes from Block.fileData at ptr and advances ptr. An all-zero field
        ' is treated as null. The stored order (high byte first, top bit flipped) is undone, and a
        ' typed value is returned.
        Dim Fmt As FldInfoRec = Hdr2.fieldInfo(f)

        Dim fsize As Integer = Fmt.fSize
        ' BCD always occupies 17 bytes, whatever size the header gives.
        If Fmt.fType = enumFieldType.pxfBCD Then fsize = 17

        '   Load the field into a byte array
        Dim b(fsize - 1) As Byte
        Buffer.BlockCopy(Block.fileData, ptr, b, 0, fsize)
        ptr += fsize

        ' Assume it's a NULL value
        Dim IsNull As Boolean = True
        ' Null means every byte is zero; this is tested before any bit flipping.
        For pf As Integer = 0 To fsize - 1
            If Not (b(pf) = 0) Then   ' Value of zero means NULL
                IsNull = False
                Exit For
            End If
        Next

        Dim IsNegative As Boolean = False

        ' Perform Paradox byte-twiddling
        Select Case Fmt.fType
            Case enumFieldType.pxfDate, enumFieldType.pxfNumber, enumFieldType.pxfShort,
                enumFieldType.pxfLong, enumFieldType.pxfCurrency, enumFieldType.pxfAutoInc,
                enumFieldType.pxfTime, enumFieldType.pxfTimestamp, enumFieldType.pxfLogical

                ' For Number and Currency a clear top bit means negative, and then every byte was
                ' inverted on write. Undoing the inversion restores the absolute value with its
                ' sign bit set, so both signs decode as negative until the fix-up below.
                If Fmt.fType = enumFieldType.pxfNumber Or Fmt.fType = enumFieldType.pxfCurrency Then
                    IsNegative = Not ((b(0) And &H80) = &H80)
                    If IsNegative Then
                        For bp As Integer = 0 To fsize - 1
                            b(bp) = b(bp) Xor &HFF
                        Next
                    End If
                Else
                    ' Other numeric types only had the top bit of their first byte flipped.
                    ' Example: a Short stored as 80 05 becomes 00 05, then after the reverse 05
                    ' 00, which is 5. An all-zero Short or Long is decoded like any other bytes
                    ' rather than returned as DBNull.
                    b(0) = b(0) Xor &H80
                End If
                Array.Reverse(b)

            Case Else
                ' Only types outside the numeric list return DBNull for all-zero bytes.
                If IsNull Then
                    Return DBNull.Value
                End If

        End Select

        ' Return the appropriate value
        Select Case Fmt.fType
                ' <-- all of these are stored as a null terminated string
            Case enumFieldType.pxfAlpha, enumFieldType.pxfMemoBLOb
                ' Decoded with the system's default ANSI encoding; trailing NUL padding is
                ' trimmed, so "ABC" in a 10-byte Alpha gives a 3-character string.
                Return System.Text.Encoding.Default.GetString(b).TrimEnd(Chr(0))

            Case enumFieldType.pxfShort
                Return System.BitConverter.ToInt16(b, 0)    ' Short

            Case enumFieldType.pxfLong, enumFieldType.pxfAutoInc
                Return System.BitConverter.ToInt32(b, 0)    ' Long

            Case enumFieldType.pxfCurrency
                Dim M As Double = System.BitConverter.ToDouble(b, 0)   ' "Money"
                ' Positive values came out with the sign bit set, so they are negated back.
                ' Example: stored BF F0 00… reads as -1.0 and becomes 1.0. A null Currency becomes
                ' 0.0, not DBNull.
                If Not IsNegative Then M *= -1
                If IsNull Then M = 0.0
                Return M

            Case enumFieldType.pxfNumber
                Dim V As Double = System.BitConverter.ToDouble(b, 0)
                If Not IsNegative Then V *= -1
                ' A null Number becomes 0.0; other values are rounded to 5 decimal places.
                If IsNull Then
                    Return 0.0
                Else
                    Return System.Math.Round(V, 5)    ' float
                End If

            Case enumFieldType.pxfDate, enumFieldType.pxfTimestamp
                ' Dates count days from 1/1/0001 with that day as 1. Example: 693596 gives
                ' 1/1/0001 + 693595 days = 1/1/1900. Timestamps count milliseconds from the same
                ' base, minus one day. Null values of either type become 1/1/1900.
                Dim DateField As New DateTime(1, 1, 1)  ' Date value!
                If IsNull Then
                    DateField = New DateTime(1900, 1, 1)
                ElseIf Fmt.fType = enumFieldType.pxfDate Then
                    DateField = DateField.AddDays(System.BitConverter.ToInt32(b, 0)).AddDays(-1)
                Else
                    DateField = DateField.AddMilliseconds(System.BitConverter.ToDouble(b, 0)).AddDays(-1)
                End If
                Return DateField

            Case enumFieldType.pxfLogical
                ' Any non-zero byte yields True.
                Return System.BitConverter.ToBoolean(b, 0)

            Case Else
                ' Time gets the byte handling above but has no case here, so it returns this text,
                ' as do BCD, Bytes and other unlisted types that are not null.
                Return "UNKNOWN"

        End Select

    End Function

    '*************************************************************************************************

    ' Writes the header structures to the file (serialising)

    Public Function PutHeader(ByRef bw As BinaryWriter, ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2) _
        As Boolean

        ' Writes the whole header from byte 0 in the order GetHeader reads it: the fixed part,
        ' type/size pairs, name pointers, the table name, NUL-terminated field names, Int16 field
        ' numbers and the sort-order string. Characters go out as one ANSI byte each via Asc.
        bw.Seek(0, SeekOrigin.Begin)
        modParadox.WriteStructure(bw, Hdr)

        For f As Integer = 0 To Hdr.numFields - 1
            With Hdr2.fieldInfo(f)
                bw.Write(.fType)
                bw.Write(.fSize)
            End With
        Next

        bw.Write(Hdr2.tableNamePtr)


        For f As Integer = 0 To Hdr.numFields - 1
            bw.Write(Hdr2.fieldNamePtr(f))
        Next

        ' The table name fills exactly 261 bytes (0 To 260): it is truncated beyond that and
        ' zero-padded below. Example: an 8-character name plus 253 zeros.
        For c As Integer = 0 To 260
            If c <= Hdr2.tableName.Length - 1 Then
                bw.Write(CByte(Asc(Hdr2.tableName(c))))
            Else
                bw.Write(CByte(0))
            End If
        Next

        For f As Integer = 0 To Hdr.numFields - 1
            For c As Integer = 0 To Hdr2.fieldName(f).Length - 1
                bw.Write(CByte(Asc(Hdr2.fieldName(f)(c))))
            Next
            ' This terminator is what GetHeader's name loop stops at.
            bw.Write(CByte(0))
        Next
        For f As Integer = 0 To Hdr.numFields - 1
            bw.Write(CShort(Hdr2.fieldNumber(f)))
        Next

        For c As Integer = 0 To Hdr2.sortOrderStr.Length - 1
            bw.Write(CByte(Asc(Hdr2.sortOrderStr(c))))
        Next
        ' With InitializeHeader's "ascii" & Chr(0), the string ends in two zero bytes.
        bw.Write(CByte(0))

        Return True

    End Function

    ''' <summary>
    ''' Writes one record per call from Fields, which holds string values in field order and needs
    ''' at least numFields entries. Start with BlockNum 0. RecNum and Ptr are static. Only full
    ''' blocks are flushed here, so the caller must write the final block with WriteBlock and
    ''' IsLastBlock True.
    ''' </summary>
    Public Function PutNextRecord(ByRef bw As BinaryWriter, ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2,
        ByRef Block As PDoxDataBlock, ByRef BlockNum As Integer, ByVal Fields() As String) As Boolean

        Static RecNum As Integer
        Static Ptr As Integer

        ' If necessary, initialize the data buffer
        If (BlockNum = 0) Or (((RecNum + 1) * Hdr.recordSize) > Hdr.blockSizeCode * 1024 - 6) Then

            ' Skips the flush on the very first call, which requires Hdr.numRecords to be 0 when
            ' writing starts; InitializeHeader does not set it.
            If Hdr.numRecords > 0 Then
                WriteBlock(bw, Hdr, Block, BlockNum, False)

            End If

            BlockNum += 1
            ' A fresh array is zero-filled, so unused space at the end of a block is written as
            ' zeros.
            ReDim Block.fileData(Hdr.blockSizeCode * 1024 - 6 - 1)
            Ptr = 0
            RecNum = 0

        End If

        ' This is the start offset of the record being written: 0 for the first, 40 for the third
        ' when recordSize is 20.
        Block.lastRecOffset = RecNum * Hdr.recordSize

        For f As Integer = 0 To Hdr.numFields - 1
            ' On False the record and block counters below are not advanced.
            If Not PutField(Hdr, Hdr2, Block, Ptr, f, Fields(f)) Then Return False
        Next

        RecNum += 1
        Hdr.numRecords += 1

        Return True

    End Function

    ' Writes out a block to the file
    Public Sub WriteBlock(ByRef bw As BinaryWriter, ByRef Hdr As PDoxHeader, ByRef Block As PDoxDataBlock, ByVal BlockNum As Integer, ByVal IsLastBlock As Boolean)

        ' Uses the same offset formula as GetNextRecord, so block n lands where the reader seeks
        ' for it.
        bw.BaseStream.Seek(Hdr.headerSize + (BlockNum - 1) * Hdr.blockSizeCode * 1024, SeekOrigin.Begin)

        ' Links the blocks as a chain: next is BlockNum + 1 except on the last block, where 0 ends
        ' the reader's loop; prev is BlockNum - 1, so block 1 has prev 0.
        Block.nextBlock = IIf(IsLastBlock, 0, BlockNum + 1)
        Block.prevBlock = BlockNum - 1

        bw.Write(CUShort(Block.nextBlock))
        bw.Write(CUShort(Block.prevBlock))
        bw.Write(CShort(Block.lastRecOffset))
        bw.Write(Block.fileData)

        ' Blocks are written in order 1, 2, 3…, so after the final call these counters describe
        ' the last block. Example: with three blocks, fileBlocks = lastBlock = 3.
        Hdr.fileBlocks = BlockNum
        Hdr.firstBlock = 1
        Hdr.nextBlock = BlockNum
        Hdr.lastBlock = BlockNum

        Hdr.maxBlocks = BlockNum

    End Sub


    ' Holds all logic to convert a supplied String Value to Paradox format ready for output.
    Public Function PutField(ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2, ByRef Block As PDoxDataBlock, ByRef ptr As Integer, ByVal f As Integer, ByVal Value As String) As Boolean

        ' Encodes one string value into the field's bytes at ptr in Block.fileData and advances
        ' ptr. A null or empty Value leaves the bytes zero, except for Number, whose zeros still
        ' get the sign-bit flip below.
        Dim Fmt As FldInfoRec = Hdr2.fieldInfo(f)

        Dim fsize As Integer = Fmt.fSize
        If Fmt.fType = enumFieldType.pxfBCD Then fsize = 17

        '   Load the field into a byte array
        Dim b(fsize - 1) As Byte
        Dim IsNegative As Boolean = False

        If Not String.IsNullOrEmpty(Value) Then
            Select Case Fmt.fType
                Case enumFieldType.pxfAlpha, enumFieldType.pxfMemoBLOb
                    ' One ANSI byte per character, truncated to the field width and zero-padded.
                    ' Example: "ABC" in a 5-byte field gives 3 bytes plus 2 zeros.
                    For rp = 0 To fsize - 1
                        If rp <= Value.Length - 1 Then
                            b(rp) = (Asc(Value(rp)))
                        Else
                            b(rp) = 0
                        End If
                    Next


                Case enumFieldType.pxfShort
                    ' GetBytes of an Integer returns 4 little-endian bytes, and ReDim Preserve
                    ' keeps the low 2. Example: 300 keeps 2C 01; values outside the Int16 range
                    ' keep only their low 16 bits.
                    b = System.BitConverter.GetBytes(CInt(Val(Value)))
                    ReDim Preserve b(fsize - 1)

                Case enumFieldType.pxfLong, enumFieldType.pxfAutoInc
                    ' Val reads the leading number from the text ("12abc" gives 12). CInt rounds
                    ' it and throws OverflowException outside the Integer range.
                    b = System.BitConverter.GetBytes(CInt(Val(Value)))

                Case enumFieldType.pxfCurrency, enumFieldType.pxfNumber
                    IsNegative = (Val(Value) < 0)
                    ' Only the absolute value is encoded as an 8-byte double; the sign is applied
                    ' below by inverting the bytes.
                    b = System.BitConverter.GetBytes(System.Math.Abs(Val(Value)))

                Case enumFieldType.pxfLogical

                    ' "T", "t" and "1" become True, and "F", "f" and "0" become False. Any other
                    ' text except an exact "True" becomes False, so "true" is stored as False.
                    If (TypeOf (Value) Is String) Then
                        If (Value.ToString.ToUpper = "T") Or (Value = "1") Then Value = "True"

                        If (Value.ToString.ToUpper = "F") Or (Value = "0") Then Value = "False"

                        If (Not (Value = "True")) And (Not (Value = "False")) Then
                            Value = "False"
                        End If

                    End If

                    b = System.BitConverter.GetBytes(CBool(Value))

                Case enumFieldType.pxfDate, enumFieldType.pxfTimestamp
                    Dim DateField As New DateTime(1, 1, 1)  ' Date value!
                    ' IsDate and CDate parse with the current culture; text that does not parse is
                    ' stored as 1/1/1900.
                    If Not IsDate(Value) Then
                        Value = "1/1/1900"
                    End If
                    If Fmt.fType = enumFieldType.pxfDate Then
                        ' This is the inverse of GetField. 1/1/1900 is 693595 days after 1/1/0001,
                        ' and adding one gives 693596, written as a 4-byte Int32. Timestamps add
                        ' 86,400,000 ms to the elapsed milliseconds.
                        b = System.BitConverter.GetBytes(CDate(Value).Date.Subtract(DateField).Days + 1)  ' one day offset, as subtracted in GetField
                    Else
                        b = System.BitConverter.GetBytes(CDate(Value).Subtract(DateField).TotalMilliseconds +
                                                         CDbl(24) * 60 * 60 * 1000)  ' one day offset, as subtracted in GetField
                    End If
                Case Else
                    ' A non-empty value for Time, BCD, BLOb or another unlisted type is rejected;
                    ' an empty one falls through and is written as zeros.
                    Return False

            End Select
        End If

        ' Perform Paradox byte-twiddling
        Select Case Fmt.fType
            Case enumFieldType.pxfDate, enumFieldType.pxfNumber, enumFieldType.pxfShort,
                enumFieldType.pxfLong, enumFieldType.pxfCurrency, enumFieldType.pxfAutoInc,
                enumFieldType.pxfTime, enumFieldType.pxfTimestamp, enumFieldType.pxfLogical

                Dim IsZero As Boolean = True
                For pf As Integer = 0 To fsize - 1
                    If Not (b(pf) = 0) Then   ' Value of zero means NULL
                        IsZero = False
                        Exit For
                    End If
                Next

                ' All-zero bytes are kept as the null form. Number is always transformed, so an
                ' empty Number is written as 80 00… and reads back as 0.0.
                If (Not IsZero) Or (Fmt.fType = enumFieldType.pxfNumber) Then
                    ' Bytes go high-first, negatives are fully inverted, then the top bit is
                    ' flipped. Example: -2.0 gives abs 40 00…, inverted BF FF…, flipped 3F FF….
                    ' GetField sees the clear top bit and reverses the steps.
                    Array.Reverse(b)

                    If Fmt.fType = enumFieldType.pxfNumber Or Fmt.fType = enumFieldType.pxfCurrency Then
                        If IsNegative Then
                            For bp As Integer = 0 To fsize - 1
                                b(bp) = b(bp) Xor &HFF
                            Next
                        End If
                    End If

                    b(0) = b(0) Xor &H80
                End If
        End Select

        ' Exactly fsize bytes are copied, and the next field starts right after them.
        Buffer.BlockCopy(b, 0, Block.fileData, ptr, fsize)
        ptr += fsize

        Return True

    End Function

    ' Converts the structure to a byte stream
    Public Sub WriteStructure(ByRef bw As BinaryWriter, ByRef struct As Object)

        ' Each field goes to the writer in reflection order. UInteger is narrowed to 2 bytes, and
        ' CUShort throws for values above 65535. Other fields rely on late binding to pick the
        ' Write overload from the value's runtime type.
        For Each f As System.Reflection.FieldInfo In struct.GetType.GetFields
            If f.FieldType Is GetType(UInteger) Then
                bw.Write(CUShort(f.GetValue(struct)))
            Else
                bw.Write(f.GetValue(struct))
            End If
        Next

    End Sub

    ' Converts the byte stream to a structure
    Public Sub ReadStructure(ByRef br As BinaryReader, ByRef struct As Object)

        Try

            ' Always reads the header from the start of the stream, whatever the current position.
            br.BaseStream.Seek(0, SeekOrigin.Begin)

            ' Assigning to a ValueType variable boxes one copy, so each SetValue updates that same
            ' box instead of a discarded temporary. The box is then copied back into struct.
            Dim x As ValueType = struct
            Dim fields() As Reflection.FieldInfo = x.GetType.GetFields

            For f As Integer = 0 To fields.Length - 1
                If fields(f).FieldType Is GetType(Boolean) Then
                    fields(f).SetValue(x, br.ReadBoolean)

                ElseIf fields(f).FieldType Is GetType(Byte) Then
                    fields(f).SetValue(x, br.ReadByte)

                ElseIf fields(f).FieldType Is GetType(UInteger) Then
                    ' Reads 2 bytes, matching the CUShort narrowing in WriteStructure.
                    fields(f).SetValue(x, br.ReadUInt16)

                ElseIf fields(f).FieldType Is GetType(UInteger) Then
                    fields(f).SetValue(x, br.ReadUInt32)

                ElseIf fields(f).FieldType Is GetType(ULong) Then
                    fields(f).SetValue(x, br.ReadUInt64)

                ElseIf fields(f).FieldType Is GetType(Short) Then
                    fields(f).SetValue(x, br.ReadInt16)

                ElseIf fields(f).FieldType Is GetType(Integer) Then
                    fields(f).SetValue(x, br.ReadInt32)

                ElseIf fields(f).FieldType Is GetType(Long) Then
                    fields(f).SetValue(x, br.ReadInt64)

                ElseIf fields(f).FieldType Is GetType(Single) Then
                    fields(f).SetValue(x, br.ReadSingle)

                ElseIf fields(f).FieldType Is GetType(Double) Then
                    fields(f).SetValue(x, br.ReadDouble)

                ElseIf fields(f).FieldType.IsEnum Then
                    ' Enum fields are read as one byte, matching the Byte-based enums in
                    ' PDoxHeader.
                    fields(f).SetValue(x, br.ReadByte)

                End If
            Next
            ' Because struct is ByRef Object, VB copies this filled value back into the caller's
            ' PDoxHeader variable.
            struct = x


        Catch ex As Exception
            ' Any failure, such as running out of bytes on a short file, is rethrown with the
            ' original exception as the inner one.
            Throw New ApplicationException("Unable to read Paradox file header; the file may be corrupted.", ex)

        End Try

    End Sub

    ' Implements a VB6-style "if In(...)" function
    Private Function ItemIn(ByVal Target As Object, ByVal ParamArray Items() As Object) As Boolean

        For Each I As Object In Items
            ' The Object = comparison is late-bound, so a Byte-based enum such as fileType 2
            ' matches the Integer item 2.
            If Target = I Then
                Return True
            End If
        Next

        Return False

    End Function

    Public Sub RebuildParadox()

        ' Changes the process-wide current directory to the assembly's folder so the relative
        ' utility name resolves there; the change stays in effect afterwards.
        Environment.CurrentDirectory = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Dim Util As String = "Pdxrbld.exe"

        If Not My.Computer.FileSystem.FileExists(Util) Then
            Throw New ApplicationException(
          String.Format("The required utility could not be found: {0}", Util))
        End If
        ' Shell starts the utility and returns without waiting for it to finish.
        Shell(Util, AppWinStyle.MinimizedFocus)

    End Sub

    ''' <summary>
    ''' Returns the record count stored in the header, not a count of records in the blocks. It
    ''' throws FileNotFoundException for a missing file and ApplicationException for a zero-length
    ''' one. The stream is opened read-only and shared for reading, and Finally closes it on every
    ''' path.
    ''' </summary>
    Public Function NumRecords(ByVal PDoxFilename As String) As Integer

        Dim mFS As FileStream = Nothing
        Dim mBr As BinaryReader = Nothing
        Dim Hdr As New PDoxHeader
        Dim Hdr2 As New PDoxHeader2

        Try

            ' Fail if the file is not found
            If Not My.Computer.FileSystem.FileExists(PDoxFilename) Then
                Throw New FileNotFoundException("File not found", PDoxFilename)
            End If

            ' Open the file stream
            Try
                mFS = New FileStream(PDoxFilename, FileMode.Open, FileAccess.Read, FileShare.Read, 1024)

            Catch ex As Exception
                Throw


            End Try

            ' Fail if the file is zero-bytes
            If mFS.Length = 0 Then
                Throw New ApplicationException(
                String.Format(
                    "Paradox file appears to be corrupt ({0}). Please use table repair utility.",
          PDoxFilename))
            End If

            ' Wrap the filestream with a binary reader
            mBr = New BinaryReader(mFS)

            If GetHeader(mBr, Hdr, Hdr2) Then
                ' The return value is taken before Finally runs, so the cleanup there does not
                ' affect it.
                Return Hdr.numRecords
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw


        Finally

            Hdr = Nothing
            Hdr2 = Nothing

            If mFS IsNot Nothing Then
                mFS.Close()
                mFS.Dispose()
                ' Closing the reader after the stream is already closed has no further effect on
                ' the file.
                If mBr IsNot Nothing Then mBr.Close()
            End If

        End Try

    End Function

End Module
