' Status-bar display for the main form. Every WriteProgress overload builds a clsProgress and
' passes it to the first overload, tagged as Task or Overall, which picks the matching label and
' bar, throttles repeated updates and reports whether cancellation is still not requested.
' WriteStatus sets the task label and LastStatus; an empty progress report restores LastStatus,
' and StatusTimer clears both after a delay. The cancel button feeds the same Cancellation object
' that every WriteProgress call checks.
Imports WRDB.Data

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Status Bar "

    ''' <summary>
    ''' Shows a progress report on the task (StatusText, StatusProgress) or overall (StatusTextOverall,
    ''' StatusProgressOverall) part of the status bar; Nothing or an empty report clears that part.
    ''' Returns False once the user has asked to cancel.
    ''' </summary>
    Friend Function WriteProgress(p As clsProgress, ProgressType As enumProgressType) As Boolean
        Dim txt As ToolStripStatusLabel = If(ProgressType = enumProgressType.Overall, StatusTextOverall, StatusText)
        Dim bar As ToolStripProgressBar = If(ProgressType = enumProgressType.Overall, StatusProgressOverall, StatusProgress)
        ' An empty report restores the task label to the last WriteStatus message; the overall
        ' label gets a blank.
        If p Is Nothing OrElse p.IsEmpty Then
            txt.Text = If(ProgressType = enumProgressType.Overall, " ", LastStatus)
            bar.Visible = False
            If ProgressType = enumProgressType.Task Then StatusCancel.Visible = False
            Return Not Cancellation.IsCancellationRequested
        End If

        'a timed message: shown as status, cleared after DisplaySeconds
        If p.DisplaySeconds > 0 Then WriteStatus(CStr(p.Text), p.DisplaySeconds) : Return True

        Dim ticks As Integer = Environment.TickCount
        ' Redraws are skipped only for the same text within progMinUpdateTimeMS when Pct is
        ' strictly between 0 and 100, so a report at 0 or 100 is always drawn.
        If ticks - progLastTime < progMinUpdateTimeMS AndAlso txt.Text = CStr(p.Text) AndAlso p.Pct > 0 AndAlso p.Pct < 100 Then Return Not Cancellation.IsCancellationRequested
        progLastTime = ticks

        txt.Text = CStr(p.Text)
        Select Case p.ProgressStyle
            Case clsProgress.enumProgressStyle.Hidden
                bar.Visible = False
            Case clsProgress.enumProgressStyle.Marquee
                bar.Style = ProgressBarStyle.Marquee
                bar.Visible = True
            Case Else
                bar.Style = ProgressBarStyle.Blocks
                ' Out-of-range percentages are clamped, so 130 shows a full bar and -5 an empty
                ' one.
                bar.Value = Math.Max(0, Math.Min(100, p.Pct))
                bar.Visible = True
        End Select
        If ProgressType = enumProgressType.Task Then StatusCancel.Visible = p.CanCancel
        ' Repaints now instead of waiting for the next paint message.
        StatusBar.Refresh()
        Return Not Cancellation.IsCancellationRequested
    End Function

    Friend Function WriteProgress() As Boolean
        ' Clears the task part first; both calls check the same cancellation, so returning only
        ' the second result loses nothing.
        WriteProgress(Nothing, enumProgressType.Task)
        Return WriteProgress(Nothing, enumProgressType.Overall)
    End Function

    Friend Function WriteProgress(text As String, Optional CanCancel As Boolean = False) As Boolean
        Return WriteProgress(New clsProgress(text, CanCancel), enumProgressType.Task)
    End Function

    Friend Function WriteProgress(text As String, Pct As Integer, CanCancel As Boolean) As Boolean
        Return WriteProgress(New clsProgress(text, Pct, CanCancel), enumProgressType.Task)
    End Function

    Friend Function WriteProgress(text As String, Num As Long, MaxNum As Long, CanCancel As Boolean) As Boolean
        Return WriteProgress(New clsProgress(text, Num, MaxNum, CanCancel), enumProgressType.Task)
    End Function

    Friend Function WriteProgress(Num As Long, MaxNum As Long, text As String, Optional Style As ProgressBarStyle = ProgressBarStyle.Blocks, Optional CanCancel As Boolean = False) As Boolean
        ' A marquee report ignores Num and MaxNum.
        If Style = ProgressBarStyle.Marquee Then Return WriteProgress(text, Style, CanCancel)
        Return WriteProgress(New clsProgress(text, Num, MaxNum, CanCancel), enumProgressType.Task)
    End Function

    Friend Function WriteProgress(text As String, Style As ProgressBarStyle, Optional CanCancel As Boolean = False) As Boolean
        ' Either path builds clsProgress(text, CanCancel); only the routing differs.
        If Style <> ProgressBarStyle.Marquee Then Return WriteProgress(text, CanCancel)
        Return WriteProgress(New clsProgress(text, CanCancel), enumProgressType.Task)
    End Function

    Friend Function WriteProgressOverall(text As String, Num As Integer, MaxNum As Integer) As Boolean
        Return WriteProgress(New clsProgress(text, Num, MaxNum, False), enumProgressType.Overall)
    End Function

    ''' <summary>Clears both progress parts of the status bar.</summary>
    Friend Sub ProgressComplete()
        WriteProgress()
    End Sub

    ''' <summary>
    ''' Shows a status message; it is cleared after DisplaySeconds (when above 0).
    ''' </summary>
    Friend Sub WriteStatus(text As String, Optional DisplaySeconds As Integer = 0)
        ' Stopping first keeps a tick left over from an earlier timed message from erasing this
        ' new text early.
        StatusTimer.Stop()
        StatusText.Text = text
        LastStatus = text
        If DisplaySeconds > 0 Then
            ' Seconds become milliseconds, so 5 gives an interval of 5000.
            StatusTimer.Interval = DisplaySeconds * 1000
            StatusTimer.Start()
        End If
    End Sub

    Private Sub StatusTimer_Tick(sender As Object, e As EventArgs) Handles StatusTimer.Tick
        ' One tick only; LastStatus is cleared too, so a later empty progress report does not
        ' bring back the expired message.
        StatusTimer.Stop()
        LastStatus = ""
        StatusText.Text = " "
    End Sub

    Private Sub StatusCancel_Click(sender As Object, e As EventArgs) Handles StatusCancel.Click
        ' Later WriteProgress calls then return False, which callers use to stop their work.
        Cancellation.CancelAll()
        StatusCancel.Visible = False
    End Sub

    ''' <summary>Turns the check for messages from other users of the shared project on or off.</summary>
    Friend Property MessageTimerEnabled As Boolean
        Get
            Return tmrMessages.Enabled
        End Get
        Set(value As Boolean)
            tmrMessages.Enabled = value
        End Set
    End Property

#End Region

End Class
