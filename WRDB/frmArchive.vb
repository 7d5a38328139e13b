''' <summary>
''' Asks what MgmtProjectBackup archives; the chosen link sets ArchiveOption (None when cancelled).
''' </summary>
Public Class frmArchive

    ''' <summary>
    ''' None comes first, so it is the default value and also the result when the dialog closes
    ''' without a link being chosen.
    ''' </summary>
    Public Enum enumArchiveOption
        None
        Table
        Selected
        Validated
        Validated_Selected
        Project
        Database
        Scheduled
    End Enum

    Public Property ArchiveOption As enumArchiveOption = enumArchiveOption.None

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' One handler serves all seven links; the sender is compared by reference to pick the option.
    ''' </summary>
    Private Sub lnk_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkTable.LinkClicked, lnkSelected.LinkClicked, lnkValidated.LinkClicked,
                                                                                            lnkValidatedSelected.LinkClicked, lnkProject.LinkClicked, lnkDatabase.LinkClicked, lnkScheduled.LinkClicked
        If sender Is lnkTable Then
            ArchiveOption = enumArchiveOption.Table
        ElseIf sender Is lnkSelected Then
            ArchiveOption = enumArchiveOption.Selected
        ElseIf sender Is lnkValidated Then
            ArchiveOption = enumArchiveOption.Validated
        ElseIf sender Is lnkValidatedSelected Then
            ArchiveOption = enumArchiveOption.Validated_Selected
        ElseIf sender Is lnkProject Then
            ArchiveOption = enumArchiveOption.Project
        ElseIf sender Is lnkDatabase Then
            ArchiveOption = enumArchiveOption.Database
        ElseIf sender Is lnkScheduled Then
            ArchiveOption = enumArchiveOption.Scheduled
        End If
        ' DialogResult OK is how the caller tells that a link was chosen rather than the dialog
        ' being cancelled.
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
