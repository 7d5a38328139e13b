Imports System.IO
Imports Xunit
Imports WRDB.Data

''' <summary>
''' Runs against the PostgreSQL server that .ci/run starts on this machine; WRDB_TEST_PGHOST ("host:port") and WRDB_TEST_PGUSER
''' name it (default 127.0.0.1:54329, user wrdb, no password).
''' </summary>
Public Class PostgreSQLTests

    Private Shared ReadOnly Host As String = If(Environment.GetEnvironmentVariable("WRDB_TEST_PGHOST"), "127.0.0.1:54329")
    Private Shared ReadOnly User As String = If(Environment.GetEnvironmentVariable("WRDB_TEST_PGUSER"), "wrdb")

    Private Shared Function Provider(DatabaseName As String) As clsDB
        Return clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, Host, DatabaseName, User, "")
    End Function

    <Fact>
    Public Sub ImportTable_CopiesATextFileIntoANewTable()
        Dim dbName As String = $"wrdbtest_{Guid.NewGuid:N}"
        Dim fn As String = Path.Combine(Path.GetTempPath, dbName & ".txt")
        Dim server As clsDB = Provider("postgres")
        Assert.True(server.CreateDatabase(dbName))
        Try
            File.WriteAllLines(fn, {"Station_ID" & vbTab & "Date_Time" & vbTab & "Result" & vbTab & "Note",
                                    "ST1" & vbTab & "2020-01-02 10:30:00" & vbTab & "5.5" & vbTab & """a" & vbTab & "b" & vbLf & "c""",
                                    "ST\2" & vbTab & "2020-01-03 11:00:00" & vbTab & ""})   'a short row: no Note
            Dim dtTemplate As New DataTable("Import1")
            dtTemplate.Columns.Add("Station_ID", GetType(String))
            dtTemplate.Columns.Add("Date_Time", GetType(Date))
            dtTemplate.Columns.Add("Result", GetType(Double))
            dtTemplate.Columns.Add("Note", GetType(String))

            Dim db As clsDB = Provider(dbName)
            Assert.IsType(Of clsDBPostgreSQL)(db)
            Assert.True(db.ImportTableAsync("Import1", fn, dtTemplate).Result)

            Dim rows = db.GetRecordList("SELECT Station_ID, Date_Time, Result, Note FROM Import1 ORDER BY Station_ID")
            Assert.Equal(2, rows.Count)
            Assert.Equal("ST1", CStr(rows(0)(0)))
            Assert.Equal(New Date(2020, 1, 2, 10, 30, 0), CDate(rows(0)(1)))
            Assert.Equal(5.5, CDbl(rows(0)(2)))
            Assert.Equal("a" & vbTab & "b" & vbLf & "c", CStr(rows(0)(3)))
            Assert.Equal("ST\2", CStr(rows(1)(0)))
            Assert.True(IsDBNull(rows(1)(2)))
            Assert.True(IsDBNull(rows(1)(3)))

            ' a rebuild whose import fails (text in a column made numeric) keeps the dropped table's rows in the WRDB folder
            db.ExecuteNonQuery("CREATE TABLE Keep1 (Station_ID VARCHAR(10), Result VARCHAR(10))")
            db.ExecuteNonQuery("INSERT INTO Keep1 VALUES ('ST1', 'n/a')")
            dtTemplate.Columns.Remove("Date_Time") : dtTemplate.Columns.Remove("Note")
            Assert.ThrowsAny(Of Exception)(Sub() db.ChangeTableSchemaBruteForceAsync("Keep1", dtTemplate).GetAwaiter.GetResult())
            Dim Kept = Directory.GetFiles(modCommon.WRDBPath, "Keep1 *.txt")
            Assert.Contains("ST1" & vbTab & "n/a", String.Concat(Kept.Select(AddressOf File.ReadAllText)))
            Array.ForEach(Kept, AddressOf File.Delete)
        Finally
            File.Delete(fn)
            server.ExecuteNonQuery($"DROP DATABASE IF EXISTS {dbName}")
        End Try
    End Sub

    <Fact>
    Public Sub ImportTable_KeepsTheRowsAroundOneTheServerRefuses()
        Dim dbName As String = $"wrdbtest_{Guid.NewGuid:N}"
        Dim fn As String = Path.Combine(Path.GetTempPath, dbName & ".txt")
        Dim server As clsDB = Provider("postgres")
        Assert.True(server.CreateDatabase(dbName))
        Try
            MainWindow.DesktopOpener()      ' (the errors file is opened)
            Dim dtTemplate As New DataTable("Keys2")
            dtTemplate.Columns.Add("Station_ID", GetType(String)).MaxLength = 5
            dtTemplate.Columns.Add("Result", GetType(Double))
            dtTemplate.PrimaryKey = {dtTemplate.Columns("Station_ID")}
            Dim db As clsDB = Provider(dbName)
            ' the third line repeats the first one's key
            File.WriteAllLines(fn, {"Station_ID" & vbTab & "Result", "ST1" & vbTab & "1", "ST2" & vbTab & "2", "ST1" & vbTab & "3", "ST3" & vbTab & "4"})
            Assert.True(db.ImportTable("Keys2", fn, dtTemplate))
            Assert.Equal({"ST1", "ST2", "ST3"}, db.GetRecordList("SELECT Station_ID FROM Keys2 ORDER BY Station_ID").Select(Function(r) CStr(r(0))))
            ' appended by a template of wider stations, the second line is too long for the table's column
            dtTemplate.Columns("Station_ID").MaxLength = 20
            File.WriteAllLines(fn, {"Station_ID" & vbTab & "Result", "ST4" & vbTab & "5", "STATION6" & vbTab & "6", "ST7" & vbTab & "7"})
            Assert.True(db.ImportTableAsync("Keys2", fn, dtTemplate, True).Result)
            Assert.Equal({"ST1", "ST2", "ST3", "ST4", "ST7"}, db.GetRecordList("SELECT Station_ID FROM Keys2 ORDER BY Station_ID").Select(Function(r) CStr(r(0))))
        Finally
            File.Delete(fn)
            server.ExecuteNonQuery($"DROP DATABASE IF EXISTS {dbName}")
        End Try
    End Sub

    <Fact>
    Public Sub ChangeTableSchema_AddsTheTemplatesColumnAndKey()
        Dim dbName As String = $"wrdbtest_{Guid.NewGuid:N}"
        Dim server As clsDB = Provider("postgres")
        Assert.True(server.CreateDatabase(dbName))
        Try
            Dim db As clsDB = Provider(dbName)
            Dim dtTemplate As New DataTable
            dtTemplate.Columns.Add("RecID", GetType(Integer))
            dtTemplate.Columns.Add("Result", GetType(Double))
            dtTemplate.Columns.Add("Note", GetType(String)).MaxLength = 20
            db.ExecuteNonQuery("CREATE TABLE Upgrade1 (RecID INTEGER, Result FLOAT)")
            Assert.True(db.ChangeTableSchemaAsync("Upgrade1", dtTemplate).Result)
            Assert.Contains("NOTE", db.GetColumnList("Upgrade1"))
            Assert.True(db.IsColumnPrimaryKey("Upgrade1", "RecID"))
            ' a second table keyed on a column of the same name
            db.ExecuteNonQuery("CREATE TABLE Upgrade2 (RecID INTEGER, Result FLOAT)")
            Assert.True(db.AddPrimaryKeyAsync("Upgrade2", "RecID", dtTemplate, Nothing, Nothing).Result)
            Assert.True(db.IsColumnPrimaryKey("Upgrade2", "RecID"))
            ' a table that has the template's columns already and needs only the key
            db.ExecuteNonQuery("CREATE TABLE Upgrade3 (RecID INTEGER, Result FLOAT, Note VARCHAR(20))")
            Assert.True(db.ChangeTableSchemaAsync("Upgrade3", dtTemplate).Result)
            Assert.True(db.IsColumnPrimaryKey("Upgrade3", "RecID"))
        Finally
            server.ExecuteNonQuery($"DROP DATABASE IF EXISTS {dbName}")
        End Try
    End Sub

    ''' <summary>
    ''' In the main window, File > New Project makes project Name in a new database of the server (dropped after body) as a
    ''' user fills its screens: Database Type PostgreSQL, then the server, user and database fields; body runs once it is open.
    ''' </summary>
    Private Shared Sub RunOnNewServerProject(Name As String, body As Func(Of frmMain, Task))
        Dim dbName As String = $"wrdbtest_{Guid.NewGuid:N}"
        Assert.True(Provider("postgres").CreateDatabase(dbName))
        Try
            MainWindow.Run("PgHost", Async Function(f As frmMain)
                                         MainWindow.Answer(Of frmCreateProject)(Sub(d)
                                                                                    d.txtProjectName.Text = Name
                                                                                    d.OK_Button.PerformClick()
                                                                                End Sub)
                                         Dim Prefs As frmPrefs = Nothing
                                         MainWindow.Answer(Of frmPrefs)(Sub(d)
                                                                            Prefs = d
                                                                            d.cboDatabaseType.SelectedItem = "PostgreSQL"
                                                                            d.txtDataSource.Text = Host
                                                                            d.txtUserName.Text = User
                                                                            d.txtDatabaseName.Text = dbName
                                                                            d.btnOK.PerformClick()
                                                                        End Sub)
                                         MainWindow.Click(f.mnuFileNewProject)
                                         ' (the job ends by disposing Preferences, after its offer of a Working table)
                                         Await MainWindow.Until(Function() Prefs IsNot Nothing AndAlso Prefs.IsDisposed)
                                         Assert.Contains(MainWindow.Messages, Function(m) m.Contains("No Working tables were found"))
                                         Await body(f)
                                     End Function)
        Finally
            Provider("postgres").ExecuteNonQuery($"DROP DATABASE IF EXISTS {dbName} WITH (FORCE)")
        End Try
    End Sub

    ''' <summary>File > New Project on the server: the server fields appear for PostgreSQL, and OK makes the project's tables there and opens it.</summary>
    <Fact>
    Public Sub NewProject_OnTheServer_OpensWithItsTables()
        RunOnNewServerProject("PgNew", Function(f As frmMain)
                                           Assert.Equal("PgNew", modWRDB.Project.Name)
                                           Assert.Equal(clsDB.enumDBType.PostgreSQL, modWRDB.Project.DB.DatabaseType)
                                           Assert.True(modWRDB.Project.TableExists(clsProject.enumTableTypes.Stations, ""))
                                           Assert.True(clsConnections.GetProjectList.ContainsKey("PgNew"))
                                           Return Task.CompletedTask
                                       End Function)
    End Sub

    ''' <summary>File > Open Support Tables on a PostgreSQL project (lower-case field names) shows the stations, the FIPS column a station's code with the county and state of the FIPS table, and Apply saves an edit.</summary>
    <Fact>
    Public Sub SupportTables_OnTheServer_OpenAndSaveAnEdit()
        RunOnNewServerProject("PgSupport", Async Function(f As frmMain)
                                               Dim db = modWRDB.Project.DB
                                               db.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('S1', 'First'), ('S2', 'Second')")
                                               db.ExecuteNonQuery("UPDATE Stations SET FIPS_Code = 13121 WHERE Station_ID = 'S1'")
                                               db.ExecuteNonQuery("INSERT INTO FIPSCodes (FIPS_Code, County_Name, State) VALUES (13121, 'Fulton', 'GA')")
                                               MainWindow.Click(f.mnuFileOpenSupport)
                                               Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSupport)() IsNot Nothing)
                                               With MainWindow.OpenForm(Of frmSupport)()
                                                   Assert.Equal("First", .dgStations.Rows(0).Cells("Station_Name").Value)
                                                   .dgStations.FirstDisplayedScrollingColumnIndex = .dgStations.Columns("Fips_Code_String").Index    ' (scrolled to)
                                                   Assert.Equal($"13121{modWRDB.DashSeparator}Fulton, GA", .dgStations.Rows(0).Cells("Fips_Code_String").FormattedValue)
                                                   ' as the user types in the cell, then clicks the next row and Apply
                                                   .dgStations.CurrentCell = .dgStations.Rows(0).Cells("Station_Name")
                                                   .dgStations.BeginEdit(True)
                                                   .dgStations.EditingControl.Text = "Edited"
                                                   .dgStations.CurrentCell = .dgStations.Rows(1).Cells("Station_ID")
                                                   .btnApply.PerformClick()
                                               End With
                                               Assert.Equal("Edited", db.GetRecordList("SELECT Station_Name FROM Stations WHERE Station_ID = 'S1'")(0)(0))
                                           End Function)
    End Sub

End Class
