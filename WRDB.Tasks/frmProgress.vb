' A progress window with a main bar and a detail bar, driven by two Progress(Of clsProgress)
' reporters that post to the synchronization context captured when the form is built. Each
' reporter hides its part on an empty report and otherwise passes text and percent to Progress or
' ProgressDetail. The main reporter also mirrors the percent on the taskbar. Cancel sets
' IsCancelled, which is copied into ProgressCancelled only when a shown percent changes.
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports WRDB.Data

Public Class frmProgress

	Public IsCancelled As Boolean = False

	Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		IsCancelled = True
		' The null-conditional call skips cancelling while cts is Nothing.
		cts?.Cancel()
	End Sub

	Private Sub frmProgress_Load(sender As Object, e As EventArgs) Handles Me.Load
		CheckForIllegalCrossThreadCalls = True
	End Sub

	Friend progProgress As Progress(Of clsProgress) = New Progress(Of clsProgress)(Sub(p)
		' A Nothing report is replaced by a new clsProgress, so the checks below never see
		' Nothing.
		If p Is Nothing Then p = New clsProgress()

		If Me.Visible Then
			If p.IsEmpty Then
				Me.Hide()
				' The taskbar is only touched when the platform supports it and an ApplicationId
				' is set.
				If TaskbarManager.IsPlatformSupported AndAlso TaskbarManager.Instance.ApplicationId IsNot Nothing Then
					TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
				End If
			Else
				Progress(CStr(p.Text), p.Pct, 100, p.CanCancel)

				If TaskbarManager.IsPlatformSupported AndAlso TaskbarManager.Instance.ApplicationId IsNot Nothing Then
					TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Normal)
					TaskbarManager.Instance.SetProgressValue(p.Pct, 100)
				End If
			End If
		End If
	End Sub)

	Friend progProgressDetail As Progress(Of clsProgress) = New Progress(Of clsProgress)(Sub(p)
		If p Is Nothing Then p = New clsProgress()

		If Me.Visible Then
			If p.IsEmpty Then
				lblProgressDetail.Visible = False
				ProgressBarDetail.Visible = False
			Else
				lblProgressDetail.Visible = True
				ProgressBarDetail.Visible = True

				ProgressDetail(CStr(p.Text), p.Pct, 100, p.CanCancel)
			End If
		End If

	End Sub)

	Friend Sub Progress(ProgressText As String, Value As Long, MaxValue As Long, CanCancel As Boolean)
		btnCancel.Enabled = CanCancel

		' The Static local keeps its value between calls, so the title and bar only update when
		' the rounded percent changes; starting at -1 makes the first call update.
		Static LastPct As Integer = -1

		If Visible Then
			If Value = -1 Then
				ProgressBar.Style = ProgressBarStyle.Marquee
				lblProgress.Text = ProgressText
			Else
				ProgressBar.Style = ProgressBarStyle.Blocks
				' MaxValue is floored at 1 to avoid dividing by zero; Value 37 of 200 gives 18.5,
				' which CInt rounds to even, giving 18.
				Dim Pct As Integer = CInt(Value * 100 / Math.Max(1, MaxValue))

				lblProgress.Text = ProgressText

				If Pct <> LastPct Then
					Text = $"{Strings.Left(ProgressText, 120)} - {Pct}%"
					ProgressBar.Value = Math.Max(0, Math.Min(ProgressBar.Maximum, Pct))

					ProgressCancelled = IsCancelled
					LastPct = Pct
				End If
			End If

			' Each main update hides the detail controls until the next detail update.
			lblProgressDetail.Visible = False
			ProgressBarDetail.Visible = False
		End If
	End Sub

	Friend Sub ProgressDetail(ProgressText As String, Value As Long, MaxValue As Long, CanCancel As Boolean)
		btnCancel.Enabled = CanCancel

		Static LastPct As Integer = -1

		If Visible Then
			If Value = -1 Then
				ProgressBarDetail.Style = ProgressBarStyle.Marquee
				lblProgressDetail.Text = ProgressText
			Else
				ProgressBarDetail.Style = ProgressBarStyle.Blocks
				Dim Pct As Integer = CInt(Value * 100 / Math.Max(1, MaxValue))

				lblProgressDetail.Text = ProgressText

				If Pct <> LastPct Then
					Me.Text = $"{Strings.Left(ProgressText, 120)} - {Pct}%"
					ProgressBarDetail.Value = Math.Max(0, Math.Min(ProgressBarDetail.Maximum, Pct))

					ProgressCancelled = IsCancelled
					LastPct = Pct
				End If
			End If

			lblProgressDetail.Visible = True
			ProgressBarDetail.Visible = True
		End If
	End Sub

End Class
