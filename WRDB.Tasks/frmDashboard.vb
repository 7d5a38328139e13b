' Shows how long the task host has been running, when backup and import last ran and whether they
' succeeded, and the log file, plus two levels of progress for long-running work. Buttons forward
' to AppContext menu items and then refresh. A five-second timer and tab changes call RefreshForm,
' which reads the log only while the log tab (index 1) is selected. Work reports through
' progDashboard for stages and progDashboardDetail for steps within a stage, and each stage report
' resets the detail bar. Cancel signals the shared cts, and ProgressCancelled picks that up when a
' bar's percentage next changes.
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports WRDB.Data
Imports Microsoft.VisualBasic.Devices

Public Class frmDashboard

#Region "Control Events"

    ''' <summary>
    ''' The forced refresh after PerformClick shows whatever LastBackup and BackupSuccess hold once
    ''' the menu handler returns.
    ''' </summary>
    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        AppContext.mnuArchives.PerformClick()
        RefreshForm(ForceRefresh:=True)
    End Sub

    ''' <summary>
    ''' The panel is hidden at once, but the work only stops once it observes the cancellation on
    ''' cts.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        lblProgress.Text = "Canceling..."
        tblProgress.Visible = False
        cts.Cancel()
    End Sub

    Private Sub btnConfig_Click(sender As Object, e As EventArgs) Handles btnConfig.Click
        AppContext.mnuConfigure.PerformClick()
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        AppContext.mnuImport.PerformClick()
        RefreshForm(ForceRefresh:=True)
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        SaveWindowPos("WRDBTasks", Me)
        AppContext.mnuExit.PerformClick()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshForm(ForceRefresh:=True)
    End Sub

    ''' <summary>
    ''' Unchecking the menu item and clearing the shared DashboardForm reference keep both in step
    ''' with the closed form.
    ''' </summary>
    Private Sub frmDashboard_FormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
        AppContext.mnuShowDashboard.Checked = False
        DashboardForm = Nothing
        SaveWindowPos("WRDBTasks", Me)
    End Sub

    Private Sub frmDashboard_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Cross-thread access to controls throws, so background work must report through the
        ' Progress(Of T) fields below.
        Control.CheckForIllegalCrossThreadCalls = True

        tblMain.DoubleBuffered(True)    'reduce flicker
        tblProgress.DoubleBuffered(True)

        'StatusBar
        StatusLabel.Text = $"Version {My.Application.Info.Version.ToString(4)}"

        DashboardForm = Me

        ' Uses the same key as SaveWindowPos, so the window reopens where it was last closed.
        GetWindowPos("WRDBTasks", Me, ApplicationSettings.SingleScreen)

        Timer1.Interval = 5000
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Refreshing on Shown rather than Load fills the labels once the window is on screen.
    ''' </summary>
    Private Sub frmDashboard_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        RefreshForm(ForceRefresh:=True)
    End Sub
#End Region

    Public Sub RefreshForm(Optional ForceRefresh As Boolean = False)
        'Overview Tab
        Me.lblRunningSince.Text = StartTime.ToString("G")
        Dim elapsed = Now.Subtract(StartTime)
        ' Days is not capped, so 26 hours 3 minutes 4 seconds shows as "1d 2h 3m 4s".
        lblRunningElapsed.Text = $"{elapsed.Days}d {elapsed.Hours}h {elapsed.Minutes}m {elapsed.Seconds}s"

        ' Nothing here is the default Date, meaning no backup time has been recorded, so the log
        ' is the only source.
        If LastBackup = Nothing Then
            lblLastBackup.Text = "See log file..."
            lblBackupSuccess.Text = ""
        Else
            lblLastBackup.Text = LastBackup.ToString("G")
            lblBackupSuccess.Text = IIf(BackupSuccess, "Successful", "Failed")
        End If
        If LastImport = Nothing Then
            lblLastImport.Text = "See log file..."
            lblImportSuccess.Text = ""
        Else
            lblLastImport.Text = LastImport.ToString("G")
            lblImportSuccess.Text = IIf(ImportSuccess, "Successful", "Failed")
        End If

        'Log file tab
        If TabControl1.SelectedIndex = 1 Then
            TruncateLogFile()
            With Me.txtLog
                ' Sampled before Text is replaced, because replacing the text moves the view.
                Dim previousPos As Boolean = IsTextBoxAtBottom(txtLog)
                Dim NewText As String = My.Computer.FileSystem.ReadAllText(LogFile)
                ' Text is rewritten only when it changed or the refresh is forced, so timer ticks
                ' leave the user's scroll position alone.
                If .Text <> NewText Or ForceRefresh Then
                    .Text = NewText
                    ' The view follows the end of the log only if the user was already there or
                    ' the refresh is forced.
                    If previousPos Or ForceRefresh Then
                        .SelectionStart = NewText.Length
                        .ScrollToCaret()
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the last lines are visible. Example: 300 px of client height with 15 px
    ''' font gives 20 lines, and a first visible line of 80 with 102 lines gives 100 &gt;= 100, so
    ''' True. The two-line slack tolerates trailing blank lines, and an empty box or any failure
    ''' counts as at the bottom.
    ''' </summary>
    Private Function IsTextBoxAtBottom(ByVal txtBox As TextBox) As Boolean
        If txtBox.Lines.Length = 0 Then Return True
        Try
            Dim firstCharIndex As Integer = txtBox.GetCharIndexFromPosition(New Point(1, 1))
            Dim firstLineIndex As Integer = txtBox.GetLineFromCharIndex(firstCharIndex)
            Dim numLinesDisplayed As Integer = CInt(Math.Floor(txtBox.ClientSize.Height / txtBox.Font.GetHeight))
            Dim totalLines As Integer = txtBox.Lines.Length
            Return firstLineIndex + numLinesDisplayed >= totalLines - 2
        Catch
            'Can get very unhappy when the program is closing
            Return True
        End Try
    End Function

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Opening the log tab forces a refresh, so it starts scrolled to the end.
        If TabControl1.SelectedIndex = 1 Then RefreshForm(True)
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        RefreshForm(False)
    End Sub

#Region "Progress Update"
    ''' <summary>
    ''' A Nothing report is treated as empty, which hides the panel and clears the taskbar bar. A
    ''' Pct of -1 is left off the taskbar, and the detail state is reset even for empty reports.
    ''' </summary>
    Friend progDashboard As New Progress(Of clsProgress)(
    Sub(p As clsProgress)
        If p Is Nothing Then p = New clsProgress
        If p.IsEmpty Then
            tblProgress.Visible = False
            If TaskbarManager.IsPlatformSupported AndAlso TaskbarManager.Instance.ApplicationId IsNot Nothing Then TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
        Else
            tblProgress.Visible = True
            If True Then Progress(p.Text, p.Pct, 100, p.CanCancel)
            If TaskbarManager.IsPlatformSupported AndAlso TaskbarManager.Instance.ApplicationId IsNot Nothing AndAlso p.Pct >= 0 Then    'update the task progress bar
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Normal)
                TaskbarManager.Instance.SetProgressValue(p.Pct, 100)
            End If
        End If
        'Reset/clear the detail progress since we are doing a new high-level stage
        lblProgressDetail.Text = ""
        ProgressBarDetail.Value = 0
        prevDetailPct = -1
    End Sub)

    ''' <summary>
    ''' Shared by ProgressDetail and the stage callback; -1 makes the next detail report always set
    ''' the bar.
    ''' </summary>
    Private prevDetailPct As Integer = -1

    ''' <summary>
    ''' An empty report hides the detail controls and returns before ProgressDetail runs.
    ''' </summary>
    Friend progDashboardDetail As New Progress(Of clsProgress)(
    Sub(p As clsProgress)
        If p Is Nothing Then p = New clsProgress
        If p.IsEmpty Then
            lblProgressDetail.Visible = False
            ProgressBarDetail.Visible = False
            Exit Sub
        Else
            lblProgressDetail.Visible = True
            ProgressBarDetail.Visible = True
        End If
        ProgressDetail(p.Text, p.Pct, 100, p.CanCancel)
    End Sub)

    ''' <summary>
    ''' Value -1 switches to a marquee bar. Otherwise, Value 37 with MaxValue 100 gives 37, and
    ''' MaxValue 0 divides by 1. The bar is clamped to its range and set, and ProgressCancelled
    ''' refreshed, only when the percentage changes.
    ''' </summary>
    Private Sub Progress(ProgressText As String, Value As Long, MaxValue As Long, CanCancel As Boolean)
        btnCancel.Enabled = CanCancel
        ' Makes "Importing" read "Importing..." and leaves text already ending that way alone.
        If Not ProgressText.EndsWith("...") Then ProgressText &= "..."
        If Value = -1 Then
            'indeterminate
            ProgressBar.Style = ProgressBarStyle.Marquee
            lblProgress.Text = ProgressText
        Else
            ProgressBar.Style = ProgressBarStyle.Blocks
            ' Static keeps the stage percentage between calls, and no stage reset clears it.
            Static prevPct As Integer = -1
            Dim p As Integer = CInt(Value * 100 / Math.Max(1, MaxValue))    'Min of 1 is to prevent divison by zero
            lblProgress.Text = ProgressText  'The label is always updated (in case the text is the same for two different values - so it always shows as updating - at least # of seconds remaining)
            If p <> prevPct Then
                ProgressBar.Value = Math.Max(0, Math.Min(ProgressBar.Maximum, p))
                If cts IsNot Nothing Then
                    ProgressCancelled = cts.IsCancellationRequested
                End If
                prevPct = p
            End If
        End If
        ' Forces an immediate repaint, so progress shows even while the UI thread is busy.
        TabControl1.TabPages(0).Refresh()
        Me.Invalidate()
        Me.Update()
    End Sub

    ''' <summary>
    ''' Mirrors Progress but compares against the prevDetailPct field so each new stage can reset
    ''' it, and it always re-shows the detail controls at the end.
    ''' </summary>
    Private Sub ProgressDetail(ProgressText As String, Value As Long, MaxValue As Long, CanCancel As Boolean)
        btnCancel.Enabled = CanCancel
        If Not ProgressText.EndsWith("...") Then ProgressText &= "..."
        If Value = -1 Then
            'indeterminate
            ProgressBarDetail.Style = ProgressBarStyle.Marquee
            lblProgressDetail.Text = ProgressText
        Else
            ProgressBarDetail.Style = ProgressBarStyle.Blocks
            Dim p As Integer = CInt(Value * 100 / Math.Max(1, MaxValue))    'Min of 1 is to prevent divison by zero
            lblProgressDetail.Text = ProgressText  'The label is always updated (in case the text is the same for two different values - so it always shows as updating - at least # of seconds remaining)
            If p <> prevDetailPct Then
                ProgressBarDetail.Value = Math.Max(0, Math.Min(ProgressBarDetail.Maximum, p))
                If cts IsNot Nothing Then
                    ProgressCancelled = cts.IsCancellationRequested
                End If
                prevDetailPct = p
            End If
        End If
        lblProgressDetail.Visible = True
        ProgressBarDetail.Visible = True
        TabControl1.TabPages(0).Refresh()
        Me.Invalidate()
        Me.Update()
    End Sub
#End Region

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        CopyLogFile()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ClearLogFile()
    End Sub
End Class
