' Implements DotSpatial's IProgressHandler, so an instance can be passed wherever a progress
' callback is required.
Imports DotSpatial.Data

Public Class clsMapProgressHandler
    Implements IProgressHandler

    Public Sub Progress(percent As Integer, message As String) Implements IProgressHandler.Progress

    End Sub

    Public Sub Reset() Implements IProgressHandler.Reset

    End Sub
End Class
