''' <summary>Sets the animation date and time of the selected graph tab.</summary>
Public Class frmSelectDate
    Inherits Form

    ''' <summary>
    ''' The custom format shows the date with hours and minutes, and no seconds.
    ''' </summary>
    Friend WithEvents dtDate As New WRDB.Controls.DateTimePickerEx With {.Dock = DockStyle.Top, .Format = DateTimePickerFormat.Custom, .CustomFormat = "MM/dd/yyyy HH:mm"}
    Friend WithEvents btnOK As New Button With {.Text = "&OK", .AutoSize = True}
    Friend WithEvents btnCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .AutoSize = True}

    Public Sub New()
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        pnl.Controls.AddRange({btnCancel, btnOK})
        Controls.Add(dtDate)
        Controls.Add(pnl)
        Text = "Select Date and Time"
        ClientSize = New Size(280, 80)
        AcceptButton = btnOK
        CancelButton = btnCancel
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
    End Sub

    ''' <summary>
    ''' Narrows the picker to the active tab's animation range and starts it at the tab's current
    ''' date. With no active tab, the picker keeps its own limits.
    ''' </summary>
    Private Sub frmSelectDate_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim ai As clsAnimationInfo = ActiveGraphTab()?.AnimationInfo
        If ai Is Nothing Then Return
        ' The new minimum is taken only when it lies strictly inside the current range. This keeps
        ' MinDate below MaxDate.
        If ai.MinDate > dtDate.MinDate AndAlso ai.MinDate < dtDate.MaxDate Then dtDate.MinDate = ai.MinDate
        ' This check compares against the possibly raised MinDate, so the new maximum always stays
        ' above the new minimum.
        If ai.MaxDate < dtDate.MaxDate AndAlso ai.MaxDate > dtDate.MinDate Then dtDate.MaxDate = ai.MaxDate
        ' The value is applied only when it falls within the final range; otherwise the picker
        ' keeps its default value.
        If ai.DateTime >= dtDate.MinDate AndAlso ai.DateTime <= dtDate.MaxDate Then dtDate.Value = ai.DateTime
    End Sub

    ''' <summary>
    ''' DialogResult is set only after the series update finishes, so the dialog stays open while
    ''' the await runs.
    ''' </summary>
    Private Async Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim t As clsGraphTab = ActiveGraphTab()
        If t IsNot Nothing Then
            ' The tab's animation date is stored first, then every series is moved to that date,
            ' and then the animation is reset.
            t.AnimationInfo.DateTime = dtDate.Value
            Await t.SetSeriesDateTime(dtDate.Value)
            GraphForm.ResetAnimation()
        End If
        DialogResult = DialogResult.OK
    End Sub

End Class
