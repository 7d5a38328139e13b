Imports WRDB.Data
Imports Xunit

' The main program's start job on a SQLite project (the data side is in ProjectTests.vb).
Public Class StartTests

    <Fact>
    Public Sub Start_OpensTheLastProject_AndExitDropsOnlyTheUsersViews()
        Dim Mine As String = $"{clsProject.TempPrefix}{modSettings.ApplicationSettings.UserName}1_WRDBView"
        Dim Other As String = $"{clsProject.TempPrefix}ZZ{modSettings.ApplicationSettings.UserName}_WRDBView"
        MainWindow.Run("Start", Async Function(f As frmMain)
                                    Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                    Assert.Contains("Start", f.Text)
                                    Assert.True(f.mnuFileOpenWorking.Enabled)
                                    Dim db = modWRDB.Project.DB
                                    db.ExecuteNonQuery($"CREATE VIEW {Mine} AS SELECT 1 AS A")
                                    db.ExecuteNonQuery($"CREATE VIEW {Other} AS SELECT 1 AS A")
                                End Function)
        Dim Views As List(Of String)
        Using p As New clsProject("Start", False)
            Views = p.DB.GetViewList()
        End Using
        Assert.DoesNotContain(Views, Function(v) v.Equals(Mine, StringComparison.OrdinalIgnoreCase))
        Assert.Contains(Views, Function(v) v.Equals(Other, StringComparison.OrdinalIgnoreCase))
    End Sub

End Class
