Imports System.IO
Imports WRDB.Data
Imports Xunit

' File > New Project's data side on SQLite: a project created through the program's own classes, as
' frmMain.FileNewProject and frmPrefs do it.
Public Class ProjectTests

    ''' <summary>A workspace in a new folder with one SQLite project, created as File > New Project does.</summary>
    Friend Shared Function NewWorkspaceProject(ProjectName As String, Optional Folder As String = Nothing) As String
        Folder = If(Folder, Path.Combine(Path.GetTempPath, $"wrdbws_{Guid.NewGuid:N}"))
        Directory.CreateDirectory(Folder)
        modSettings.ApplicationSettings.SetTempWorkspacePath(Folder)
        clsConnections.ResetProjectList()
        Dim p As New clsProject(ProjectName, False)
        p.Description = "Test project"
        p.DB = clsDB.GetDataProvider(clsDB.enumDBType.SQLite, Path.Combine(Folder, ProjectName & ".sqlite"))
        p.DB.CreateDatabase(p.DB.DatabaseName)
        p.CreateTable(clsProject.enumTableTypes.Settings, "")
        p.SchemaVersion = clsProject.enumSchemaVersion.WRDB_8
        p.SavePreferences()
        clsConnections.ResetProjectList()
        Return Folder
    End Function

    <Fact>
    Public Sub NewSQLiteProject_HasTheTablesTheCodeExpects()
        NewWorkspaceProject("Schema")
        Using p As New clsProject("Schema", False)
            Assert.NotNull(p.DB)
            Assert.True(p.CreateAllSupportTables())
            Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Working1"))
            For t As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Validation
                Assert.True(p.TableExists(t, ""), t.ToString)
            Next
            Assert.Contains("Working1", p.GetTableList(clsProject.enumTableTypes.Working))
        End Using
    End Sub

    ''' <summary>frmPrefs edits a clone of the open project: the clone carries its own Master table list and user roles.</summary>
    <Fact>
    Public Sub OpenedProject_ClonesWithItsOwnMasterListAndRoles()
        NewWorkspaceProject("Clone")
        Using p As New clsProject("Clone", False)
            p.MasterTableList.Add("Master1")
            p.UserRoles("ABC") = clsProject.enumRoles.Executor
            Dim c = p.Clone
            Assert.Equal({"Master1"}, c.MasterTableList.ToArray)
            Assert.Equal(clsProject.enumRoles.Executor, c.UserRoles("ABC"))
            c.MasterTableList.Clear()
            Assert.Single(p.MasterTableList)
        End Using
    End Sub

End Class
