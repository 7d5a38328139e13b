Imports System.IO

''' <summary>
''' Base of the LSPC text output readers: the file is read line by line through sr; the subclass opens it (finding its field names)
''' and reads records and single items.
''' </summary>
Public MustInherit Class clsDataLspcOut
    Inherits clsData

    Protected sr As StreamReader
    Protected mFileLength As Long
    Protected mLastLineRead As String
    Protected cBufferSize As Integer = 10000

    ''' <summary>Opens the file and reads its header, leaving sr at the first record.</summary>
    Public MustOverride Sub Open(_FileName As String)

    ''' <summary>Reads the next record's date-time and the value of one item (0 = first constituent).</summary>
    Public MustOverride Function ReadItem(ItemNum As Integer, ByRef DateTime As Date, ByRef Result As Single) As Boolean

    Public Overrides Sub Initialize(_FileName As String)
        MyBase.Initialize(_FileName)
        Open(_FileName)
        Dim sta As String = Path.GetFileNameWithoutExtension(_FileName)
        If Not mStationIDs.Contains(sta) Then mStationIDs.Add(sta)
    End Sub

    Public Overrides Sub Rewind()
        MyBase.Rewind()
        mPCodes.Clear()
        Open(mFilename)
    End Sub

    Public Overrides Function PercentComplete() As Double
        If sr Is Nothing OrElse mFileLength = 0 Then Return 0
        Return sr.BaseStream.Position * 100.0 / mFileLength
    End Function

    Public Overrides Sub Close()
        If sr IsNot Nothing Then sr.Dispose()
        sr = Nothing
    End Sub

End Class
