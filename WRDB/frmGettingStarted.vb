' Shows a startup dialog with one locally stored web archive page per tab, loading each page only
' the first time its tab is shown. The window position and the "show again" checkbox are restored
' on load and saved on close through the shared application settings.
Imports WRDB.Controls.modHelp
Imports WRDB.Data.modCommon
Imports WRDB.Data.modSettings
Imports WRDB.Data.modWeb
Imports WRDB.Controls
Public Class frmGettingStarted

    Private Sub frmGettingStarted_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'save whether to show the startup screen again
        ApplicationSettings.ShowGettingStarted = chkShowStartup.Checked

        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmGettingStarted_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

        'load whether to show the startup screen again
        chkShowStartup.Checked = ApplicationSettings.ShowGettingStarted
        ' The tab selected at open is loaded here, since only later tab changes reach Navigate
        ' through SelectedIndexChanged.
        Navigate()
        modHighDpiHelper.AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.manWRDB, enumHelpTopics.htmGetting_Started)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Navigate()
    End Sub
    Private Sub Navigate()
        Dim sTabName As String = TabControl1.SelectedTab.Text
        ' Each tab page must hold its WebBrowser as its first child control.
        Dim wbBrowser As WebBrowser = TabControl1.SelectedTab.Controls(0)
        ' Url stays Nothing until the first navigation, so returning to a tab keeps its page
        ' rather than reloading it.
        If (wbBrowser.Url Is Nothing) Then
            Dim sPath As String = DLLPath & "\Getting Started"
            ' Tab text must match the file name, so a tab titled "Importing" opens "Importing.mht"
            ' in the Getting Started folder under DLLPath.
            wbBrowser.Navigate(String.Format("{0}\{1}.mht", sPath, sTabName))
        End If
        wbBrowser = Nothing
    End Sub
End Class
