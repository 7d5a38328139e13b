''' <summary>
''' Holds one output column's name, type code and byte width. The constructor fixes the width from
''' the type: Alpha keeps the passed size, Timestamp and Number 8, Long 4, Short 2, Logical 1. Any
''' other type, including Date and Currency, throws ApplicationException.
''' </summary>
Public Class clsParadoxField

    Public fName As String
    Public fType As enumFieldType
    Public fSize As Integer

    Public Sub New(_fName As String, _fType As enumFieldType, Optional _fSize As Integer = 0)
        fName = _fName
        fType = _fType
        Select Case fType
            Case enumFieldType.pxfAlpha
                fSize = _fSize
            Case enumFieldType.pxfTimestamp
                fSize = 8
            Case enumFieldType.pxfNumber
                fSize = 8
            Case enumFieldType.pxfLogical
                fSize = 1
            Case enumFieldType.pxfLong
                fSize = 4
            Case enumFieldType.pxfShort
                fSize = 2
            Case Else
                Throw New ApplicationException("Invalid file type has been passed to clsParadoxField!")
        End Select
    End Sub

End Class
