''' <summary>
''' Creates a new, uniquely named scratch folder under clsProject.TempPathRoot when constructed, and
''' deletes it on Dispose. The constructor makes sure the root exists, then appends a new GUID so
''' separate instances get separate folders. disposedValue makes the deletion run at most once, and
''' the disposing flag limits it to explicit Dispose() calls.
''' </summary>
Public Class clsTempPath

    Implements IDisposable

    Private disposedValue As Boolean
    Private _Path As String  '' Folder path for temporary files

    Public Sub New()

        modCommon.CreateDirectoryIfNotExists(clsProject.TempPathRoot)
        _Path = IO.Path.Combine(clsProject.TempPathRoot, Guid.NewGuid.ToString)
        modCommon.CreateDirectoryIfNotExists(Me.Path)

    End Sub

    '-----------------------------------------------------------------------

    Public ReadOnly Property Path As String
        Get
            Return _Path
        End Get
    End Property

    '-----------------------------------------------------------------------

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) below.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    '-----------------------------------------------------------------------

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                modCommon.DeleteDirectoryIfExists(Path)
            End If
            disposedValue = True
        End If
    End Sub

End Class
