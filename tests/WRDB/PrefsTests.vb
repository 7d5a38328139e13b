' Drives File > Preferences through the harness and checks the messages it records. One test
' presses the Database tab's Test button twice: first against the open project's SQLite file, then
' against a file of the same folder that does not exist. The other ticks "Hide this message" on
' the info box and opens Preferences twice, so the box must be recorded once. Each dialog's answer
' is registered before the menu click that shows it. The second test calls ResetAllInfoMsgs in a
' Finally block, so its hide choice is undone whether it passes or fails.
Imports WRDB.Data
Imports Xunit

' File > Preferences: the Database tab's Test button (frmPrefs btnTest) on the open SQLite project.
Public Class PrefsTests

    <Fact>
    Public Sub PrefsTest_ConnectsToTheProjectsSQLiteFile_AndNotToAMissingOne()
        MainWindow.Run("Prefs", Async Function(f As frmMain)
                                    ' (posted: the Test messages are answered by the harness's timer, which doesn't tick inside its own answer)
                                    MainWindow.Answer(Of frmPrefs)(Sub(d) d.BeginInvoke(Sub()
                                                                       ' The first Test runs on the data source as the
                                                                       ' dialog loaded it for the open project, so it
                                                                       ' should succeed and give the first "Test
                                                                       ' Connection" message.
                                                                       d.btnTest.PerformClick()
                                                                       ' Keeps the folder of the current data source and
                                                                       ' swaps only the file name, so the second Test
                                                                       ' points at a file that is not there and must fail.
                                                                       d.txtDataSource.Text = IO.Path.Combine(IO.Path.GetDirectoryName(d.txtDataSource.Text), "missing.sqlite")
                                                                       d.btnTest.PerformClick()
                                                                       ' Cancel closes the dialog without keeping the
                                                                       ' edited data source.
                                                                       d.btnCancel.PerformClick()
                                                                   End Sub))
                                    MainWindow.Click(f.mnuFilePrefs)
                                    ' Only the second Test can produce this failure text, so
                                    ' seeing it means both clicks have run.
                                    Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("Unable to connect to the database")), 20)
                                    Dim Tests = MainWindow.Messages.Where(Function(m) m.Contains("Test Connection")).ToList
                                    ' Exactly two Test messages, with success first; the failure
                                    ' is then the second.
                                    Assert.Equal(2, Tests.Count)
                                    Assert.Contains("The connection to the database succeeded", Tests(0))
                                End Function)
    End Sub

    ''' <summary>"Hide this message" on the info box that Preferences shows first (its caption is the whole help text) hides it the next time.</summary>
    <Fact>
    Public Sub PrefsInfoBox_HideThisMessage_HidesItNextTime()
        ' Try/Finally keeps the hide flag set here from carrying over into later tests, even when
        ' an assertion fails.
        Try
            MainWindow.Run("Hide", Async Function(f As frmMain)
                                       MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d)
                                                                                          ' The check box and close button are found by name
                                                                                          ' with a search of all child controls; Single fails
                                                                                          ' the test if either is missing or found twice.
                                                                                          DirectCast(d.Controls.Find("chkHide", True).Single, CheckBox).Checked = True
                                                                                          DirectCast(d.Controls.Find("btnClose", True).Single, Button).PerformClick()
                                                                                      End Sub)
                                       Dim Shown As Integer = 0
                                       ' Two opens: the first should show the info box and then
                                       ' frmPrefs, the second frmPrefs alone.
                                       For Each Time In {1, 2}
                                           ' A frmPrefs answer is registered anew on each pass,
                                           ' before the click that opens the dialog.
                                           MainWindow.Answer(Of frmPrefs)(Sub(d)
                                                                              Shown += 1
                                                                              d.btnCancel.PerformClick()
                                                                          End Sub)
                                           MainWindow.Click(f.mnuFilePrefs)
                                           ' Waits until this pass's dialog was answered and has
                                           ' closed, so the next click does not meet the first
                                           ' dialog still open.
                                           Await MainWindow.Until(Function() Shown = Time AndAlso MainWindow.OpenForm(Of frmPrefs)() Is Nothing)
                                       Next
                                       ' One "frmInfoMsg:" message across both opens shows that
                                       ' the hide choice held for the second open.
                                       Assert.Single(MainWindow.Messages, Function(m) m.StartsWith("frmInfoMsg:"))
                                   End Function)
        Finally
            WRDB.Controls.frmInfoMsg.ResetAllInfoMsgs()
        End Try
    End Sub

End Class
