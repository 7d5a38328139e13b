' Gives SharpZipLib a newly opened read stream over the named file each time GetSource is called.
Imports ICSharpCode.SharpZipLib.Zip
Public Class ZipFileDataSource
    Implements IStaticDataSource

    Private ReadOnly _filename As String

    Public Sub New(ByVal Filename As String)
        _filename = Filename
    End Sub

    Public Function GetSource() As IO.Stream Implements IStaticDataSource.GetSource
        Return IO.File.OpenRead(_filename)
    End Function

End Class
