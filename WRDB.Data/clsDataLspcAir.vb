' Reads an LSPC air output text file. Open scans the header for the constituent-name block,
' records those names as field names and parameter codes, then skips ahead to the first data line.
' Read and ReadItem each consume one whitespace-separated data line, check its token count against
' the field names, and turn the year, month, day, hour and minute tokens into a date, with hour 24
' rolled to midnight of the next day. The station ID for every record is the file name without its
' extension. MaxDate rewinds and reads the whole file, so it moves the shared reader position.
Option Strict On
Imports System.IO

Public Class clsDataLspcAir
    Inherits clsDataLspcOut

    Public Overrides Sub Initialize(_FileName As String)
        MyBase.Initialize(_FileName)
        mDataType = enumDataType.LspcAir
    End Sub

    Public Overrides Sub Open(_FileName As String)
        If Not My.Computer.FileSystem.FileExists(_FileName) Then Throw New ApplicationException("The LSPC Air file was not found: " & _FileName)

        mFilename = _FileName
        mRecordNum = -1

        If sr IsNot Nothing Then sr.Close() : sr.Dispose()
        sr = New StreamReader(_FileName, Text.Encoding.UTF8, False, cBufferSize)
        mFileLength = CInt(sr.BaseStream.Length)

        'Initialize field names
        mFieldNames.Clear()
        mLastLineRead = ""

        'Look for the line with constituent names
        Do
            mLastLineRead = sr.ReadLine
            ' Header lines carry two leading characters, which are dropped before trimming and
            ' before the prefix test below.
            If mLastLineRead.Length >= 2 Then mLastLineRead = mLastLineRead.Substring(2).Trim
            ' Reaching the end of the stream before a "Label" line closes the reader and throws,
            ' so a file without that header is rejected.
            If sr.EndOfStream Then
                sr.Close() : sr.Dispose()
                Throw New ApplicationException("Unable to find constituent names in " & _FileName)
            End If
        Loop Until mLastLineRead.StartsWith("Label       ")

        ' Add (I, J, Layer, Volume unit,) Hour + Constituent Names
        mFieldNames.Add("Station_ID")
        mFieldNames.Add("Date_Time")

        mLastLineRead = sr.ReadLine
        If mLastLineRead.Length >= 2 Then mLastLineRead = mLastLineRead.Substring(2).Trim

        Do Until mLastLineRead = ""
            ' Each constituent line holds the name in its first 24 characters once the prefix is
            ' removed, and a blank line ends the list.
            Dim sConstituent As String = mLastLineRead.Substring(0, 24).Trim
            mFieldNames.Add(sConstituent)
            mPCodes.Add(sConstituent)
            mLastLineRead = sr.ReadLine
            If mLastLineRead.Length >= 2 Then mLastLineRead = mLastLineRead.Substring(2).Trim
        Loop


        'Scan to the Line "DATE/TIME   VOLUMNRAR VOLNONRAR VOLNONIRR ROFNONRAR ROFNONIRR TATMNir TSNWAir  ROFNONRA ROFNONRA ROFNONIR ROFNONIR "
        Do While Not (mLastLineRead.ToUpper.Contains("DATE/TIME") And mLastLineRead.ToUpper.Contains("VALUES")) And Not sr.EndOfStream
            ' This loop is entered with mLastLineRead empty, so at least one line is read. The
            ' scan stops at the line holding both DATE/TIME and VALUES, or at the end of the
            ' stream, and the line after it is skipped.
            mLastLineRead = sr.ReadLine
        Loop

        'then read the next line just to skip it
        sr.ReadLine()

    End Sub

    Public Overrides Function Read() As Boolean
        If Not MyBase.Read() Then Return False

        ' When the stream is exhausted and no station filter is set, the next ID in mStationIDs
        ' becomes active and the filter flag is cleared; after the last ID, reading stops.
        If sr.EndOfStream Then
            If mActiveStationIDSet Then Return False
            Dim index As Integer = mStationIDs.IndexOf(mActiveStationID)
            If index = mStationIDs.Count - 1 Then Return False
            ActiveStationID = mStationIDs(index + 1)
            mActiveStationIDSet = False
        End If

        With sr
            If .EndOfStream Then Return (False)

            'Get next record
            mLastLineRead = .ReadLine
            ' Tokens are 0 (unused), 1 year, 2 month, 3 day, 4 hour, 5 minute, then one value per
            ' constituent. With 3 constituents there are 5 field names, so 5 + 4 = 9 tokens are
            ' expected.
            Dim splits As String() = mLastLineRead.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If (splits.Length <> (mFieldNames.Count + 4)) Then Throw New Exception("The AIR file has an invalid format; the last line read was: " & mLastLineRead)
            mItems.Clear()
            mItems.Add(Path.GetFileNameWithoutExtension(mFilename))
            Dim hour As Integer = CInt(splits(4))
            ' Hour 24 becomes 00 of the next day, so tokens 2000 12 31 24 0 give 01/01/2001 00:00.
            ' Other hours keep the month, day and year as written and pad only the hour and
            ' minute, so 2000 3 5 7 0 gives "3/5/2000 07:00".
            If hour = 24 Then
                ' convert hour 24 with Corrected Date
                Dim d As Date = New Date(CInt(splits(1)), CInt(splits(2)), CInt(splits(3)), 0, CInt(splits(5)), 0)
                d = d.AddDays(1)
                mItems.Add(d.ToString("MM/dd/yyyy HH:mm"))
            Else
                ' added hour & min below to allow concatnation in table structure for loading data warehouse
                mItems.Add($"{splits(2)}/{splits(3)}/{splits(1)} {hour:00}:{CInt(splits(5)):00}")
            End If
            For i As Integer = 6 To splits.Length - 1
                mItems.Add(splits(i))
            Next
            Return (True)
        End With
    End Function

    Public Overrides Function ReadItem(ItemNum As Integer, ByRef DateTime As Date, ByRef Result As Single) As Boolean
        If Not MyBase.Read() Then Return False

        If sr.EndOfStream Then
            If mActiveStationIDSet Then Return False
            Dim index As Integer = mStationIDs.IndexOf(mActiveStationID)
            If index = mStationIDs.Count - 1 Then Return False
            ActiveStationID = mStationIDs(index + 1)
            mActiveStationIDSet = False
        End If

        With sr
            If .EndOfStream Then Return (False)

            'Get next record
            mLastLineRead = .ReadLine
            ' As in Read, spaces and tabs separate tokens here.
            Dim splits As String() = mLastLineRead.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If (splits.Length <> (mFieldNames.Count + 4)) Then Throw New Exception("The AIR file has an invalid format; the last line read was: " & mLastLineRead)
            Dim hour As Integer = CInt(splits(4))
            If hour = 24 Then
                ' convert hour 24 with Corrected Date
                DateTime = New Date(CInt(splits(1)), CInt(splits(2)), CInt(splits(3)), 0, CInt(splits(5)), 0)
                DateTime = DateTime.AddDays(1)
            Else
                DateTime = New Date(CInt(splits(1)), CInt(splits(2)), CInt(splits(3)), hour, CInt(splits(5)), 0)
            End If

            ' ItemNum is the zero-based constituent index, so ItemNum 1 reads token 7.
            Result = CSng(splits(ItemNum + 6))
            Return (True)
        End With
    End Function

    Public Overrides ReadOnly Property MaxDate As Date
        Get
            ' The whole file is read to find the last date. 1901-01-01 is returned when no record
            ' is read, and the reader is left at the end of the file.
            Rewind()
            Dim lastDate As New Date(1901, 1, 1)
            While Read()
                lastDate = CDate(mItems(1))
            End While
            Return lastDate
        End Get
    End Property

End Class
