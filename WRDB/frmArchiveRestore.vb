Imports System.ComponentModel

Public Class frmArchiveRestore
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The last chosen value in this form.
    ''' </summary>
    Public RestoreAction As enumResult = enumResult.None

    ''' <summary>
    ''' One handler serves all five buttons. Callers should read RestoreAction rather than
    ''' DialogResult, since only Overwrite and Cancel set a DialogResult.
    ''' </summary>
    Private Sub btnAppend_Click(sender As Object, e As EventArgs) Handles btnAppend.Click, btnCancel.Click, btnNewTable.Click, btnOverwrite.Click, btnSkip.Click
        If sender Is btnAppend Then
            RestoreAction = enumResult.Append
        ElseIf sender Is btnCancel Then
            RestoreAction = enumResult.Cancel
        ElseIf sender Is btnNewTable Then
            RestoreAction = enumResult.NewTable
        ElseIf sender Is btnOverwrite Then
            RestoreAction = enumResult.Overwrite
        ElseIf sender Is btnSkip Then
            RestoreAction = enumResult.Skip
        End If
        ' Enter presses Skip and Escape presses Cancel, so closing by keyboard still records a
        ' choice.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Possible return values for the form.
    ''' </summary>
    Public Enum enumResult
        ''' <summary>
        ''' Closing from the title bar runs no button handler, so RestoreAction keeps None or its
        ''' previous value; nothing resets it.
        ''' </summary>
        None = 0
        ''' <summary>
        ''' Overwrite the table in the database with the table in the archive.
        ''' </summary>
        Overwrite = 1
        ''' <summary>
        ''' Append the table in the archive to the table in the database.
        ''' </summary>
        Append
        ''' <summary>
        ''' Write the restored table to a new table in the database.
        ''' </summary>
        NewTable
        ''' <summary>
        ''' Skip this table.
        ''' </summary>
        Skip
        ''' <summary>
        ''' Cancel the whole operation.
        ''' </summary>
        Cancel
    End Enum

    Private Sub frmArchiveRestore_Load(sender As Object, e As EventArgs) Handles Me.Load
        AdjustControlImagesDpiScale(Me)
    End Sub
End Class
