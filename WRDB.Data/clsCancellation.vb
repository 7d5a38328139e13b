' Keeps a list of the token sources of background work so that all of it can be cancelled or
' checked at once. CancellationTokenSourceEx adds a source when it is created and removes it when
' it is disposed. IsOKtoCancel asks the user before calling CancelAll whenever any source is
' listed.
Imports System.Threading
Imports WRDB.Data.clsProgress
Public Class clsCancellation
    Private ReadOnly lstCancellationTokenSource As New List(Of CancellationTokenSource)

    Public Sub AddTokenSource(cts As CancellationTokenSource)
        lstCancellationTokenSource.Add(cts)
    End Sub

    Public Sub RemoveTokenSource(cts As CancellationTokenSource)
        lstCancellationTokenSource.Remove(cts)
    End Sub

    Public Sub CancelAll()
        'Cancel all sources
        For Each cts In lstCancellationTokenSource
            cts.Cancel()
        Next
        'Remove sources if disposed
        With lstCancellationTokenSource
            ' Walks backward so that RemoveAt does not shift items still to be checked.
            For i = .Count - 1 To 0 Step -1
                If .Item(i) Is Nothing Then .RemoveAt(i)
            Next
        End With
    End Sub

    Public Function IsCancellationRequested() As Boolean
        For Each cts In lstCancellationTokenSource
            If cts.IsCancellationRequested Then Return True
        Next
        Return False
    End Function

    Public Function IsTaskRunning() As Boolean
        For Each cts In lstCancellationTokenSource
            If cts IsNot Nothing Then Return True
        Next
        Return False
    End Function

    Public Function IsOKtoCancel() As Boolean
        If IsTaskRunning Then
            ' Only an OK answer cancels; any other answer returns False and leaves the tasks
            ' running. With nothing listed, the method returns True without asking.
            If WarningMsg("One or more background tasks are still running. Are you sure you want to cancel them?") = System.Windows.Forms.DialogResult.OK Then
                CancelAll()
                Return True
            Else
                Return False
            End If
        End If

        Return True
    End Function


    Public Overrides Function ToString() As String
        Return String.Format("CancellationTokenSources in list: {0}", lstCancellationTokenSource.Count)
    End Function
End Class
