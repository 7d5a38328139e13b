' Registers each token source with the given clsCancellation when it is built and unregisters it
' on disposal, so that object's checks see only undisposed sources.
Imports System.Threading
Public Class CancellationTokenSourceEx
    Inherits CancellationTokenSource

    Private disposed As Boolean = False
    Private ReadOnly _Cancellation As clsCancellation

    Public Sub New(Cancellation As clsCancellation)
        _Cancellation = Cancellation
        _Cancellation.AddTokenSource(Me)
    End Sub

    Protected Overrides Overloads Sub Dispose(disposing As Boolean)
        If Not disposed Then
            If disposing Then _Cancellation.RemoveTokenSource(Me)
            ' Set before the base call so a second Dispose skips everything.
            disposed = True
            MyBase.Dispose(disposing)
        End If
    End Sub
End Class
