' End-to-end tests of scheduled jobs against the project of a TasksWorkspace: a timer-driven
' text-file import, missing-data fill, archiving to zip (from task keys and from the archive form)
' and an import from an AquariusStandIn HTTP server. Each test first writes settings, data or
' server content, then runs the job on the UI thread through RunOnUiThread. Jobs that need a
' clsAppContext create a new one and close it through mnuExit in Finally, so a failed assertion
' does not leave it open. Results are checked afterwards in the project's records and journal, the
' log file, the saved connection or the archive folder.
Imports System.IO
Imports Xunit
Imports WRDB.Data
Imports WRDB.Tasks

Namespace Tasks

    Public Class JobTests

        ''' <summary>
        ''' Opening a named project (New clsProject(Name)) fails in WRDB.Data for now:
        ''' clsProject._MasterTableList and _UserRoles are never created. Remove the Skip once they are.
        ''' </summary>

        Private Shared Sub WriteTextImport(ws As TasksWorkspace, Folder As String, Header As String)
            Directory.CreateDirectory(Folder)
            ' UseHeadings=True makes the CSV's first line headings, so its four lines give the
            ' three records asserted later.
            File.WriteAllLines(Header, {"[General]", "Delimiter=,", "UseHeadings=True", "NumCols=4", "PCode=DO", "[Columns]", "1=Station_ID", "2=Date_Time", "3=Ignore", "4=Result"})
            ' Results 7.25 + 7.5 + 8 add up to the 22.75 checked after the import.
            File.WriteAllLines(Path.Combine(Folder, "logger.csv"), {"Station,Time,Battery,Value",
                                                                      $"ST1,{Now.AddHours(-3):yyyy-MM-dd HH:mm},12.5,7.25",
                                                                      $"ST1,{Now.AddHours(-2):yyyy-MM-dd HH:mm},12.4,7.5",
                                                                      $"ST2,{Now.AddHours(-1):yyyy-MM-dd HH:mm},12.3,8"})
        End Sub

        <Fact>
        Public Sub ScheduledImport_TimerImportsATextFileIntoTheProject()
            Using ws As New TasksWorkspace
                Dim imp As New clsImportFile("Logger") With {.WRDBProjectName = TasksWorkspace.ProjectName, .WRDBTable = "Data1",
                    .ImportFolder = Path.Combine(ws.Folder, "in"), .MappingFile = Path.Combine(ws.Folder, "logger.hdr")}
                WriteTextImport(ws, imp.ImportFolder, imp.MappingFile)
                ' A single import time one minute ago, with a last run a day ago, so the
                ' connection is due at the timer run.
                imp.ResetLastImportDates(Now.AddMinutes(-1).ToString("HH:mm"))
                imp.LastImportDates = Now.AddDays(-1).ToString("yyyy/MM/dd HH:mm")
                imp.Save("Connection_0")
                SetKey(enumTaskKey.NumConnections, 1)
                ' ImportActivated must show as AutoImportActivated on the new context.
                SetKey(enumTaskKey.ImportActivated, True)

                RunOnUiThread(Async Function()
                                  AppContext = New clsAppContext
                                  Try
                                      Assert.True(AppContext.AutoImportActivated)
                                      ' The Timer option runs the connections that are due, and
                                      ' the result must be True.
                                      Assert.True(Await AppContext.RunImport(clsAppContext.enumRunOption.Timer, "", prog, progDetail))
                                  Finally
                                      AppContext.mnuExit.PerformClick()
                                  End Try
                              End Function)

                ' The run is recorded, so the next tick finds nothing due.
                Dim again As clsImport = clsImport.GetImport("Connection_0", Nothing)
                Assert.True(again.Load("Connection_0"))
                Assert.False(again.IsImportDue(Now))

                Dim recs = ws.Records()
                Assert.Equal(3, recs.Count)
                ' Sorted by time the stations come out in CSV row order: ST1, ST1, ST2.
                Assert.Equal({"ST1", "ST1", "ST2"}, recs.OrderBy(Function(r) CDate(r.DateTime)).Select(Function(r) CStr(r.StationID)).ToArray)
                Assert.All(recs, Sub(r) Assert.Equal("DO", CStr(r.PCode)))
                ' 7.25 + 7.5 + 8 = 22.75, compared to 3 decimal places.
                Assert.Equal(22.75, recs.Sum(Function(r) CDbl(r.Result)), 3)
                Using p As New clsProject(TasksWorkspace.ProjectName)
                    ' The import must also write one journal row for Data1 with Record_Count 3.
                    Assert.Equal(1L, CLng(p.DB.ExecuteScalar("SELECT COUNT(*) FROM Journal WHERE Table_Name='Data1' AND Entry_Type='Import' AND Record_Count=3")))
                End Using
                Assert.Contains("Imported 3 new records to TasksTest/Data1.", File.ReadAllText(LogFile))
            End Using
        End Sub

        ''' <summary>Missing data (run after a Hydrolynx import), linear: ST1 has one record in the 48 h basis, so it carries that value; ST2 (1, 2) still follows its line.</summary>
        <Fact>
        Public Sub MissingData_LinearFallsBackToTheValueForOneSeriesOnly()
            Using ws As New TasksWorkspace, p As New clsProject(TasksWorkspace.ProjectName)
                Using tbl As New clsWRDBTable(p, "Data1")
                    ' ST1 gets a single record (5 on 1 May), and ST2 gets two (1 on 1 May, 2 on 2
                    ' May).
                    tbl.InsertRecord(New clsDataRecord("ST1", #2024-05-01#, "DO", 5))
                    tbl.InsertRecord(New clsDataRecord("ST2", #2024-05-01#, "DO", 1))
                    tbl.InsertRecord(New clsDataRecord("ST2", #2024-05-02#, "DO", 2))
                    tbl.Close(clsWRDBTable.enumEndTransaction.Commit)
                End Using
                RunOnUiThread(Async Function()
                                  Using frm As New frmCalcMissing(p, "Data1", New Progress(Of clsProgress))
                                      ' Fills 1 to 4 May with the linear method and QCode "E",
                                      ' using the 24 and 48 given here as the step and the basis.
                                      ' ST2's line rises 1 a day, giving 3 on 3 May and 4 on 4
                                      ' May. ST1 has only one point, so it carries 5 into 2, 3 and
                                      ' 4 May.
                                      Await frm.Calc_Missing(#2024-05-01#, #2024-05-04#, 1000, 24, 48, frmCalcMissing.enumExtrapolationMethod.Linear, "E", False, False, False, Threading.CancellationToken.None, New Progress(Of clsProgress))
                                      frm.txtTimestep.Text = "x"   'a non-numeric entry keeps focus in the box
                                      Assert.False(frm.ValidateChildren(ValidationConstraints.None))
                                  End Using
                              End Function)
                ' Added returns the results written with QCode E for one station, in time order.
                Dim Added = Function(Sta As String) ws.Records($"QCode='E' AND Station_ID='{Sta}'").OrderBy(Function(r) CDate(r.DateTime)).Select(Function(r) CDbl(r.Result)).ToArray
                Assert.Equal({5.0, 5.0, 5.0}, Added("ST1"))
                Assert.Equal({3.0, 4.0}, Added("ST2"))
            End Using
        End Sub

        <Fact>
        Public Sub ScheduledArchive_WritesAZipOfTheProjectTables()
            Using ws As New TasksWorkspace
                Dim ArchiveFolder As String = Path.Combine(ws.Folder, "Archives")
                ' ProjectList and Folder are the task keys the scheduled archive reads for which
                ' projects to archive and where to put them.
                SetKey(enumTaskKey.ProjectList, TasksWorkspace.ProjectName)
                SetKey(enumTaskKey.Folder, ArchiveFolder)
                Using p As New clsProject(TasksWorkspace.ProjectName)
                    Using tbl As New clsWRDBTable(p, "Data1")
                        tbl.InsertRecord(New clsDataRecord("ST1", New Date(2024, 5, 1, 8, 0, 0), "DO", 6.5))
                        tbl.Close(clsWRDBTable.enumEndTransaction.Commit)
                    End Using
                End Using

                RunOnUiThread(Async Function()
                                  AppContext = New clsAppContext
                                  Try
                                      ' RunBackup must return True, and its archive is checked
                                      ' once the context has closed.
                                      Assert.True(Await AppContext.RunBackup(True, prog, progDetail))
                                  Finally
                                      AppContext.mnuExit.PerformClick()
                                  End Try
                              End Function)

                ' Archive names start with the project name followed by " Backup-", and Single
                ' requires exactly one such zip.
                Dim zips = Directory.GetFiles(ArchiveFolder, $"{TasksWorkspace.ProjectName} Backup-*.zip")
                Assert.Single(zips)
                Using z As New ICSharpCode.SharpZipLib.Zip.ZipFile(zips(0))
                    ' Each table is stored as "<table>.txt"; Data1's text must hold the station
                    ' just inserted.
                    Dim entry = z.GetEntry("Data1.txt")
                    Assert.NotNull(entry)
                    Using sr As New StreamReader(z.GetInputStream(entry))
                        Assert.Contains("ST1", sr.ReadToEnd)
                    End Using
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub ScheduledArchive_ProjectCheckedInTheFormGoesToTheChosenFolder()
            Using ws As New TasksWorkspace
                Dim ArchiveFolder As String = Path.Combine(ws.Folder, "Chosen")
                RunOnUiThread(Async Function()
                                  AppContext = New clsAppContext
                                  Try
                                      Using frm As New frmArchiveScheduled
                                          frm.Show()
                                          ' Ticks the workspace project and sets the folder in the
                                          ' form; OK saves them, and the RunBackup call below then
                                          ' archives into that folder.
                                          frm.lstProjects.SetItemChecked(frm.lstProjects.Items.IndexOf(TasksWorkspace.ProjectName), True)
                                          frm.txtFolder.Text = ArchiveFolder
                                          frm.btnOK.PerformClick()
                                      End Using
                                      Assert.True(Await AppContext.RunBackup(True, prog, progDetail))
                                  Finally
                                      AppContext.mnuExit.PerformClick()
                                  End Try
                              End Function)

                Assert.Single(Directory.GetFiles(ArchiveFolder, $"{TasksWorkspace.ProjectName} Backup-*.zip"))
                ' The log must not contain "<NULL>" after the archive run.
                Assert.DoesNotContain("<NULL>", File.ReadAllText(LogFile))
            End Using
        End Sub

        <Fact>
        Public Sub AquariusImport_ParsesTheServerRepliesIntoRecords()
            Using ws As New TasksWorkspace, srv As New AquariusStandIn
                srv.Parameters.Add("Stage", ("Stage", "ft"))
                srv.Locations.Add(New AquariusStandIn.Location With {.Identifier = "LOC1", .Name = "Upper Creek", .Latitude = 33.5, .Longitude = -84.2})
                ' t0 is yesterday at 06:00 UTC; points follow at 15, 30 and 60 minutes, and the
                ' NaN at 30 minutes is sent as an empty Value, which must yield no record (results
                ' 1.25, 1.5, 2.0 only).
                Dim t0 As New DateTimeOffset(Today.AddDays(-1).AddHours(6), TimeSpan.Zero)
                srv.Series.Add("Stage.Working@LOC1", New List(Of AquariusStandIn.Point) From {
                    New AquariusStandIn.Point With {.TimeStamp = t0, .Value = 1.25},
                    New AquariusStandIn.Point With {.TimeStamp = t0.AddMinutes(15), .Value = 1.5},
                    New AquariusStandIn.Point With {.TimeStamp = t0.AddMinutes(30), .Value = Double.NaN},
                    New AquariusStandIn.Point With {.TimeStamp = t0.AddHours(1), .Value = 2.0}})
                Dim MapFile As String = Path.Combine(ws.Folder, "aq.txt")
                Dim imp As New clsImportAquarius("Aquarius") With {.WRDBProjectName = TasksWorkspace.ProjectName, .WRDBTable = "Data1",
                    .APIVer = clsImportAquarius.enumAPIVer.V2, .ServerName = srv.ServerName, .UserName = "u", .Password = "p",
                    .MappingFile = MapFile, .MinDays = 3}
                ' The key equals the series identifier on the server; SaveMapping writes it to
                ' MapFile before the import runs.
                imp.dictMapping.Add("Stage.Working@LOC1", New clsMapping With {.StationID = "UC1", .PCode = "STAGE", .Depth = Double.NaN, .LCode = "", .CCode = "", .QCode = ""})
                imp.SaveMapping()

                RunOnUiThread(Async Function()
                                  AppContext = New clsAppContext
                                  Try
                                      ' Import is called directly rather than through RunImport,
                                      ' yet it still runs with a new app context in place.
                                      Await imp.Import(New Progress(Of clsProgress), New Progress(Of clsProgress), Threading.CancellationToken.None)
                                  Finally
                                      AppContext.mnuExit.PerformClick()
                                  End Try
                              End Function)

                Dim recs = ws.Records().OrderBy(Function(r) CDate(r.DateTime)).ToList
                Assert.Equal({1.25, 1.5, 2.0}, recs.Select(Function(r) CDbl(r.Result)).ToArray)
                Assert.All(recs, Sub(r) Assert.Equal("UC1", CStr(r.StationID)))
                ' Requests shows that the import asked for the mapped series by its identifier.
                Assert.Contains(srv.Requests, Function(r) r.Contains("GetTimeSeriesCorrectedData?TimeSeriesIdentifier=Stage.Working@LOC1"))
            End Using
        End Sub

    End Class

End Namespace
