''' <summary>
''' Dialog that stores which of three buttons closed it in SaveAction, for the caller to read
''' afterwards.
''' </summary>
Public Class frmSaveDefaults
    ''' <summary>
    ''' Defaults to Cancel, so closing the window any other way reports Cancel.
    ''' </summary>
    Public SaveAction As enumResult = enumResult.Cancel

    Enum enumResult
        Graph
        Series
        Cancel
    End Enum

    ''' <summary>
    ''' One handler serves all three buttons; the sender picks the result.
    ''' </summary>
    Private Sub btnAppend_Click(sender As Object, e As EventArgs) Handles btnGraph.Click, btnSeries.Click, btnCancel.Click
        If sender Is btnGraph Then
            SaveAction = enumResult.Graph
        ElseIf sender Is btnCancel Then
            SaveAction = enumResult.Cancel
        ElseIf sender Is btnSeries Then
            SaveAction = enumResult.Series
        End If
        Me.Close()
    End Sub

End Class
