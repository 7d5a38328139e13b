Imports WRDB.Data
Imports Xunit

' File > Preferences: the Database tab's Test button (frmPrefs btnTest) on the open SQLite project.
Public Class PrefsTests

    <Fact>
    Public Sub PrefsTest_ConnectsToTheProjectsSQLiteFile_AndNotToAMissingOne()
        MainWindow.Run("Prefs", Async Function(f As frmMain)
                                    ' (posted: the Test messages are answered by the harness's timer, which doesn't tick inside its own answer)
                                    MainWindow.Answer(Of frmPrefs)(Sub(d) d.BeginInvoke(Sub()
                                                                       d.btnTest.PerformClick()
                                                                       d.txtDataSource.Text = IO.Path.Combine(IO.Path.GetDirectoryName(d.txtDataSource.Text), "missing.sqlite")
                                                                       d.btnTest.PerformClick()
                                                                       d.btnCancel.PerformClick()
                                                                   End Sub))
                                    MainWindow.Click(f.mnuFilePrefs)
                                    Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("Unable to connect to the database")), 20)
                                    Dim Tests = MainWindow.Messages.Where(Function(m) m.Contains("Test Connection")).ToList
                                    Assert.Equal(2, Tests.Count)
                                    Assert.Contains("The connection to the database succeeded", Tests(0))
                                End Function)
    End Sub

End Class
