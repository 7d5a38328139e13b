' Exercises the program's import paths: the Edit > Import menu items, support-table import,
' external tables, LSPC/EFDC files, saved Python imports, Append Tables and the BASINS form, plus
' clsWRDBImport called directly. Most tests write their input file or SQLite database to the temp
' folder with TempFile or SQLiteFile, register answers on MainWindow for each dialog before
' clicking the menu item, wait for the job to end and then read the resulting records back with
' SQL. OpenData1 gives the window-driven tests the project with its support tables and an empty
' Data1 open in a browser, and NewProject gives the direct engine test a project of its own. The
' Collection attribute puts the class in xUnit's WebServices collection, whose tests do not run in
' parallel with one another.
Imports System.IO
Imports System.Threading
Imports WRDB.Data
Imports Xunit

' The import job (Edit > Import File) through the import engine clsWRDBImport on a SQLite project.
' (Import > Download Data asks the web services: those of the stand-in.)
<Collection("WebServices")>
Public Class ImportTests

    ''' <summary>
    ''' A GUID in "N" form is 32 hex digits without dashes, so each call names a new path; with an
    ''' empty extension the name is used as a folder.
    ''' </summary>
    Private Shared Function TempFile(Extension As String) As String
        Return Path.Combine(Path.GetTempPath, $"wrdbimport_{Guid.NewGuid:N}{Extension}")
    End Function

    ''' <summary>A new SQLite database file (not a project) holding what Sql writes.</summary>
    Private Shared Function SQLiteFile(ParamArray Sql As String()) As String
        ' The database file is created first and the statements then run in the order given, so a
        ' CREATE TABLE must come before its INSERT.
        Dim fn As String = TempFile(".sdb")
        Dim db = clsDB.GetDataProvider(clsDB.enumDBType.SQLite, fn)
        Assert.True(db.CreateDatabase(""))
        For Each s In Sql
            db.ExecuteNonQuery(s)
        Next
        Return fn
    End Function

    ''' <summary>The project of the main window with its support tables and an empty Working table Data1, open in a browser.</summary>
    Private Shared Async Function OpenData1(f As frmMain) As Task(Of clsProject)
        ' Support tables are created first, then Data1, then the table is opened; each step's
        ' Boolean result is asserted, so a failure stops the test at that step.
        Dim p = modWRDB.Project
        Assert.True(Await p.CreateAllSupportTablesAsync())
        Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
        Assert.True(Await f.OpenDataTableAsync("Data1", f.prog))
        Return p
    End Function

    ''' <summary>A SQLite project with its support tables, a Working table Data1, station ST1 and PCodes DO and TEMP.</summary>
    Private Shared Function NewProject(fn As String) As clsProject
        ' Built without the main window: a temporary project on the SQLite file fn, for the engine
        ' test that runs clsWRDBImport directly.
        Dim p As New clsProject
        Assert.True(p.CreateTempProject(clsDB.enumDBType.SQLite, fn))
        p.MasterTableList = New List(Of String)     ' as the project's settings give it
        ' Set before the database and its support tables are created, so both calls below run with
        ' it in place.
        p.SchemaVersion = clsProject.enumSchemaVersion.WRDB_8
        Assert.True(p.DB.CreateDatabase(""))
        Assert.True(p.CreateAllSupportTables())
        Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
        ' ST1 and the PCodes DO and TEMP are the support records the converted file refers to.
        p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('ST1', 'Station 1')")
        p.DB.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name) VALUES ('DO', 'Dissolved oxygen')")
        p.DB.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name) VALUES ('TEMP', 'Temperature')")
        Return p
    End Function

    ''' <summary>
    ''' Edit &gt; Import File on a tab-delimited file of three records, one with its station and
    ''' PCode in lower case: all three land in Data1 upper-cased, the missing station ST2 is added
    ''' and ST1 keeps its name.
    ''' </summary>
    <Fact>
    Public Sub ImportFile_FromTheMenu_AppendsATabDelimitedFileToTheWorkingTable_AndNewStations()
        Dim txt As String = TempFile(".txt")
        ' The header uses WRDB's field names, which the preview's mapping is checked against after
        ' Run; the last row's 'st2' and 'do' test the upper-casing.
        File.WriteAllLines(txt, {"Station_ID" & vbTab & "Date_Time" & vbTab & "PCode" & vbTab & "Result",
                                 "ST1" & vbTab & "2020-05-01 08:00" & vbTab & "DO" & vbTab & "7.5",
                                 "ST1" & vbTab & "2020-05-01 08:00" & vbTab & "TEMP" & vbTab & "21.25",
                                 "st2" & vbTab & "2020-05-02 09:30" & vbTab & "do" & vbTab & "6"})
        ' Mapping and IndexShown are set inside the preview handler and asserted after Run;
        ' IndexShown starts True, so the False assertion fails if the handler never ran.
        Dim Mapping As String() = Nothing, IndexShown As Boolean = True
        Try
            MainWindow.Run("Import", Async Function(f As frmMain)
                                         Dim p = modWRDB.Project
                                         Assert.True(p.CreateAllSupportTables())
                                         Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
                                         p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('ST1', 'Station 1')")
                                         p.DB.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name) VALUES ('DO', 'Dissolved oxygen')")
                                         p.DB.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name) VALUES ('TEMP', 'Temperature')")
                                         Assert.True(Await f.OpenDataTableAsync("Data1", f.prog))

                                         ' Edit > Import > Import Data File: the file, then the preview (Continue once it shows the file)
                                         MainWindow.AnswerMessage(DialogResult.OK)                  ' create the missing Criteria, Journal and Tracking tables
                                         MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())  ' ... they were created
                                         MainWindow.AnswerFile(txt)
                                         ' The handler is Async Sub so it can wait for the header
                                         ' grid to fill before reading it; Continue is clicked
                                         ' only after both values are captured.
                                         MainWindow.Answer(Of frmPreviewData)(Async Sub(d)
                                                                                  Await MainWindow.Until(Function() d.dgvHeader.Rows.Count > 0)
                                                                                  ' Row 0 of the header grid holds the field each
                                                                                  ' column is mapped to; the values are read as
                                                                                  ' strings and compared upper-cased after Run.
                                                                                  Mapping = d.dgvHeader.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray
                                                                                  IndexShown = d.lblImportIndex.Visible OrElse d.cboImportIndex.Visible
                                                                                  d.btnContinue.PerformClick()
                                                                              End Sub)
                                         MainWindow.Answer(Of frmProgress)(Sub(d) d.Close())        ' the import log (ST2 is no station yet)
                                         MainWindow.AnswerMessage(DialogResult.No)                  ' support records: append new ones only
                                         ' Every answer is registered before this click, since the
                                         ' import raises its dialogs while the job runs.
                                         MainWindow.Click(f.mnuImportFile)
                                         ' done when the job's background task ends
                                         Await MainWindow.Until(Function() Not f.Cancellation.IsTaskRunning AndAlso p.GetRecordCount("Stations") = 2)

                                         ' Ordered by Station_ID then PCode, the rows are ST1 DO
                                         ' 7.5, ST1 TEMP 21.25 and ST2 DO 6, which the index-based
                                         ' checks below rely on.
                                         Dim recs = p.DB.GetRecordList("SELECT Station_ID, PCode, Result, Date_Time FROM Data1 ORDER BY Station_ID, PCode")
                                         Assert.Equal(3, recs.Count)
                                         Assert.Equal({"ST1", "DO"}, {CStr(recs(0)(0)), CStr(recs(0)(1))})
                                         Assert.Equal(7.5, CDbl(recs(0)(2)), 4)
                                         Assert.Equal(21.25, CDbl(recs(1)(2)), 4)
                                         Assert.Equal({"ST2", "DO"}, {CStr(recs(2)(0)), CStr(recs(2)(1))})
                                         ' The text '2020-05-02 09:30' must be read back as that
                                         ' date and time with zero seconds.
                                         Assert.Equal(New Date(2020, 5, 2, 9, 30, 0), CDate(recs(2)(3)))
                                         Assert.Equal(3, p.GetRecordCount("Data1"))
                                         ' ST1 already had the name 'Station 1' and the file has
                                         ' no Station_Name column; answering No leaves that name
                                         ' as it was.
                                         Assert.Equal("Station 1", CStr(p.DB.GetRecordList("SELECT Station_Name FROM Stations WHERE Station_ID='ST1'")(0)(0)))
                                     End Function)
            ' Compared upper-cased, so the test does not depend on the letter case in which the
            ' preview shows the field names.
            Assert.Equal({"STATION_ID", "DATE_TIME", "PCODE", "RESULT"}, Mapping.Select(Function(m) m.ToUpper))
            Assert.False(IndexShown)     ' a text file has no tables to pick from
            ' At least one of the program's messages must mention Support, from the support-table
            ' step of the import.
            Assert.Contains(MainWindow.Messages, Function(m) m.Contains("Support"))
        Finally
            File.Delete(txt)
        End Try
    End Sub

    ''' <summary>
    ''' Import Data File with an Excel workbook of two sheets (picked as one in the file dialog): the preview lists the sheets,
    ''' the second picked there imports as its tab-text twin does.
    ''' </summary>
    <Fact>
    Public Sub ImportFile_AnExcelWorkbook_ImportsTheSheetPickedInThePreviewAsItsTextTwinDoes()
        ' A workbook written with EPPlus: the first sheet, Notes, holds one column of text, and
        ' the second, Results, the four import fields and two records.
        Dim xlsx As String = TempFile(".xlsx")
        Using pkg As New OfficeOpenXml.ExcelPackage(New FileInfo(xlsx))
            pkg.Workbook.Worksheets.Add("Notes").Cells("A1").LoadFromArrays({New Object() {"Comment"}, New Object() {"sampled at dawn"}})
            Dim ws = pkg.Workbook.Worksheets.Add("Results")
            ws.Cells("A1").LoadFromArrays({New Object() {"Station_ID", "Date_Time", "PCode", "Result"},
                                           New Object() {"ST1", #2020-05-01 08:00#, "DO", 7.5}, New Object() {"ST1", #2020-05-02 09:30#, "TEMP", 21.25}})
            ' The two date cells get a date-and-time number format, so the workbook shows them as
            ' dates.
            ws.Cells("B2:B3").Style.Numberformat.Format = "yyyy-mm-dd hh:mm"
            pkg.Save()
        End Using
        Dim Mapping As String() = Nothing, Sheets As String = Nothing
        Try
            MainWindow.Run("ImportXlsx", Async Function(f As frmMain)
                                             Dim p = Await OpenData1(f)
                                             p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('ST1', 'Station 1')")
                                             p.DB.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name) VALUES ('DO', 'Dissolved oxygen')")
                                             p.DB.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name) VALUES ('TEMP', 'Temperature')")
                                             MainWindow.AnswerFile(xlsx, 2)
                                             MainWindow.Answer(Of frmPreviewData)(Async Sub(d)
                                                                                      Await MainWindow.Until(Function() d.dgvHeader.Rows.Count > 0)
                                                                                      ' One string captures the sheet label's visibility
                                                                                      ' and text, the listed sheet names and the sheet
                                                                                      ' shown first; after Run it must read label shown,
                                                                                      ' both sheets listed and Notes picked.
                                                                                      Sheets = $"{d.lblImportIndex.Visible} {d.lblImportIndex.Text} {String.Join(",", d.cboImportIndex.Items.Cast(Of String))} {d.cboImportIndex.Text}"
                                                                                      d.cboImportIndex.SelectedItem = "Results"
                                                                                      ' Picking Results reloads the preview; Notes has one
                                                                                      ' column and Results four, so a count of 4 shows the
                                                                                      ' new sheet has loaded before its mapping is read.
                                                                                      Await MainWindow.Until(Function() d.dgvHeader.Columns.Count = 4)
                                                                                      Mapping = d.dgvHeader.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray
                                                                                      d.btnContinue.PerformClick()
                                                                                  End Sub)
                                             MainWindow.Click(f.mnuImportFile)
                                             ' Two records in Data1 means the Results sheet was
                                             ' imported; the one-column Notes sheet holds no
                                             ' records to import.
                                             Await ExportTests.JobDone(f, Function() p.GetRecordCount("Data1") = 2)
                                             ' Ordered by PCode, DO comes before TEMP, so recs(1)
                                             ' is the TEMP record of 2 May 09:30 with 21.25.
                                             Dim recs = p.DB.GetRecordList("SELECT Station_ID, PCode, Result, Date_Time FROM Data1 ORDER BY PCode")
                                             Assert.Equal({"ST1", "DO"}, {CStr(recs(0)(0)), CStr(recs(0)(1))})
                                             Assert.Equal(21.25, CDbl(recs(1)(2)), 4)
                                             Assert.Equal(New Date(2020, 5, 2, 9, 30, 0), CDate(recs(1)(3)))
                                         End Function)
            Assert.Equal("True Sheet: Notes,Results Notes", Sheets)
            Assert.Equal({"STATION_ID", "DATE_TIME", "PCODE", "RESULT"}, Mapping.Select(Function(m) m.ToUpper))
        Finally
            File.Delete(xlsx)
        End Try
    End Sub

    ''' <summary>Import Data File with a SQLite file, then Cancel in the preview (no table was picked): the job ends without an error window.</summary>
    <Fact>
    Public Sub ImportFile_ASQLiteFileCancelledInThePreview_EndsWithoutAnError()
        ' The file holds one empty table, Results, and nothing else.
        Dim sdb As String = SQLiteFile("CREATE TABLE Results (Station_ID TEXT, Date_Time TEXT, PCode TEXT, Result REAL)")
        Try
            MainWindow.Run("ImportSdb", Async Function(f As frmMain)
                                            Dim p = Await OpenData1(f)
                                            Dim Cancelled As Boolean = False
                                            MainWindow.AnswerFile(sdb, 3)
                                            ' Cancelled is set before Cancel is clicked, so the
                                            ' wait below cannot end before the preview has been
                                            ' answered.
                                            MainWindow.Answer(Of frmPreviewData)(Sub(d)
                                                                                     Cancelled = True
                                                                                     d.btnCancel.PerformClick()
                                                                                 End Sub)
                                            MainWindow.Click(f.mnuImportFile)
                                            ' The import menu item being enabled again is taken as
                                            ' the job having ended; requiring Cancelled as well
                                            ' keeps the wait from passing before the preview
                                            ' appeared.
                                            Await ExportTests.JobDone(f, Function() Cancelled AndAlso f.mnuImportFile.Enabled)
                                            ' Nothing reaches Data1 after the cancel.
                                            Assert.Equal(0, p.GetRecordCount("Data1"))
                                        End Function)
        Finally
            ' The SQLite file is removed with the same helper the other tests here use for
            ' database files.
            GraphJobTests.DeleteProject(sdb)
        End Try
    End Sub

    ''' <summary>Import Data File with an hour-day layout file: the preview's station picker lists the stations (not the PCodes or CCodes).</summary>
    <Fact>
    Public Sub ImportFile_AnHourDayFile_PreviewListsTheStationsInTheStationPicker()
        Dim txt As String = TempFile(".txt")
        ' A minimal file in the hour-day layout: a header line with its description, a line of
        ' station and codes, then a Time row and one reading, each field kept as given.
        File.WriteAllLines(txt, {"HourDay" & vbTab & "Hourly DO", String.Join(vbTab, "ST1", "5", "2020", "0", "DO", "C1", "1"), "Time" & vbTab & "1", "8:00" & vbTab & "7.5"})
        Dim Stations As String() = Nothing
        Try
            MainWindow.Run("ImportHourDay", Async Function(f As frmMain)
                                                Dim p = Await OpenData1(f)
                                                p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('ST1', 'Station 1')")
                                                MainWindow.AnswerFile(txt)
                                                MainWindow.Answer(Of frmPreviewData)(Async Sub(d)
                                                                                         ' The description showing 'Hourly DO' from the
                                                                                         ' file's first line means the preview has read the
                                                                                         ' file.
                                                                                         Await MainWindow.Until(Function() d.txtDescription.Text = "Hourly DO")
                                                                                         ' The picker's items are taken as text, since an
                                                                                         ' item may show more than the bare ID; the assertion
                                                                                         ' needs only one that starts with ST1.
                                                                                         Stations = d.cboStationID.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
                                                                                         d.btnCancel.PerformClick()
                                                                                     End Sub)
                                                MainWindow.Click(f.mnuImportFile)
                                                ' Done once the picker was read and the import menu
                                                ' item is enabled again.
                                                Await ExportTests.JobDone(f, Function() Stations IsNot Nothing AndAlso f.mnuImportFile.Enabled)
                                            End Function)
            Assert.Contains(Stations, Function(s) s.StartsWith("ST1"))
        Finally
            File.Delete(txt)
        End Try
    End Sub

    ''' <summary>
    ''' Project Management &gt; Import Support Table on a Stations file with a lower-case ID, a
    ''' station already present and a repeated ID: Stations ends with ST7 and ST8 only, ST8 keeps
    ''' its old name and ST7 takes the first of its two rows.
    ''' </summary>
    <Fact>
    Public Sub SupportImport_FromProjectManagement_AddsTheFilesStations()
        Dim txt As String = TempFile(".txt")
        ' The rows are st7 'Seven' 33.5, ST8 'new' 1 and ST7 'again' 2, while ST8 already exists
        ' as 'Eight'.
        File.WriteAllLines(txt, {"Station_ID" & vbTab & "Station_Name" & vbTab & "Latitude", "st7" & vbTab & "Seven" & vbTab & "33.5", "ST8" & vbTab & "new" & vbTab & "1", "ST7" & vbTab & "again" & vbTab & "2"})
        Try
            MainWindow.Run("SupportImport", Async Function(f As frmMain)
                                                Dim p = modWRDB.Project
                                                Assert.True(Await p.CreateAllSupportTablesAsync())
                                                ' ST8 is inserted before the import, so the No
                                                ' answer, appending new records only, can be seen to
                                                ' leave it as it was.
                                                p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('ST8', 'Eight')")
                                                ' Project Management > Import Support Table: the file, its preview, then append new records only
                                                MainWindow.AnswerFile(txt)
                                                MainWindow.Answer(Of frmPreviewData)(Async Sub(d)
                                                                                         Await MainWindow.Until(Function() d.dgvHeader.Rows.Count > 0)
                                                                                         d.btnContinue.PerformClick()
                                                                                     End Sub)
                                                MainWindow.AnswerMessage(DialogResult.No)
                                                MainWindow.Click(f.mnuMgmtSupportImport)
                                                ' Two records means ST7 was added once: 'st7' and
                                                ' 'ST7' count as one station after upper-casing, and
                                                ' ST8 is not added again.
                                                Await ExportTests.JobDone(f, Function() p.GetRecordCount("Stations") = 2)
                                                Assert.Equal({"ST7", "ST8"}, p.DB.GetRecordList("Stations", "Station_ID").OrderBy(Function(s) s).ToArray)
                                                Assert.Equal("Eight", CStr(p.DB.GetRecordList("SELECT Station_Name FROM Stations WHERE Station_ID='ST8'")(0)(0)))
                                                Dim ST7 = p.DB.GetRecordList("SELECT Station_Name, Latitude FROM Stations WHERE Station_ID='ST7'")(0)
                                                ' Latitude is formatted with the invariant culture,
                                                ' so 33.5 prints with a period wherever the test
                                                ' runs; 'Seven' and 33.5 are the first ST7 row's
                                                ' values.
                                                Assert.Equal({"Seven", "33.5"}, {CStr(ST7(0)), CDbl(ST7(1)).ToString(Globalization.CultureInfo.InvariantCulture)})
                                            End Function)
        Finally
            File.Delete(txt)
        End Try
    End Sub

    ''' <summary>
    ''' Edit &gt; Import &gt; Download Data shows the download window, and closing it with Cancel
    ''' imports nothing into Data1.
    ''' </summary>
    <Fact>
    Public Sub DownloadData_FromTheImportMenu_OpensTheDownloadWindow_AndCancelImportsNothing()
        Dim Shown As Boolean = False
        MainWindow.Run("Download", Async Function(f As frmMain)
                                       Dim p = Await OpenData1(f)
                                       MainWindow.Answer(Of Download.frmDownload)(Sub(d)
                                                                                      Shown = True
                                                                                      ' Setting DialogResult on a form shown modally
                                                                                      ' closes it, as a click on Cancel would.
                                                                                      d.DialogResult = DialogResult.Cancel
                                                                                  End Sub)
                                       MainWindow.Click(f.mnuImportDown)
                                       Await ExportTests.JobDone(f, Function() Shown)
                                       Assert.Equal(0, p.GetRecordCount("Data1"))
                                   End Function)
        ' Checked again after Run, so the test also fails if the window was never shown.
        Assert.True(Shown)
    End Sub

    ''' <summary>
    ''' Runs clsWRDBImport directly on a wide text file, one PCode per column, without the main
    ''' window, and reads the converted records from the file it writes.
    ''' </summary>
    <Fact>
    Public Async Function Convert_AppliesConversionGroupsMultipliersRemarksFiltersAndDefaults() As Task
        ' fn becomes the project's SQLite file and txt the wide input; both are deleted in
        ' Finally.
        Dim fn As String = TempFile(".sdb"), txt As String = TempFile(".txt")
        ' a wide file: one PCode per column, the station and codes from the header's defaults
        File.WriteAllLines(txt, {"Date" & vbTab & "Time" & vbTab & "OXY" & vbTab & "Temp_F" & vbTab & "Site",
                                 "2021-03-04" & vbTab & "1330" & vbTab & "<0.5" & vbTab & "50" & vbTab & "A",
                                 "2021-03-05" & vbTab & "0800" & vbTab & "x" & vbTab & "" & vbTab & "A",
                                 "2021-03-06" & vbTab & "0800" & vbTab & "9" & vbTab & "59" & vbTab & "B",
                                 "2021-02-30" & vbTab & "0800" & vbTab & "9" & vbTab & "59" & vbTab & "A"})
        Try
            ' The project and the import engine are disposed by their Using blocks before Finally
            ' deletes the files.
            Using Project As clsProject = NewProject(fn)
                ' Conversion group LAB turns the code OXY into DO.
                Project.DB.ExecuteNonQuery("INSERT INTO ConvGrp (ConvGroup, ConvFrom, ConvTo) VALUES ('LAB', 'OXY', 'DO')")
                Using import As New clsWRDBImport(Nothing, Project)
                    ' DO results must lie between 1 and 20; the converted result of 1 below sits
                    ' on the lower bound and must draw no limits warning, so the bound counts as
                    ' inside.
                    import.SetValidPCodeLimits("DO", 1, 20)
                    import.ImportFilename = txt
                    ' The file is read as the data source first; SetDefaultColumns then fills
                    ' Columns, giving only Date and Time a field and the other three Ignore.
                    Assert.True(Await import.SetDataSourceAsync(Nothing, CancellationToken.None))
                    import.SetDefaultColumns()
                    Assert.Equal({"Date", "Time", "Ignore", "Ignore", "Ignore"}, import.Columns.Take(5).ToArray)
                    ' Columns, ConversionGroups, Multipliers and Filters are indexed by file
                    ' column: 2 is OXY, 3 is Temp_F and 4 is Site.
                    import.Columns(2) = "OXY" : import.ConversionGroups(2) = "LAB"
                    import.Columns(3) = "TEMP" : import.Multipliers(3) = "0.5"
                    import.Filters(4) = "a"      ' only the rows of site A
                    ' The station and CCode come from these defaults for every row, given in lower
                    ' case and written upper-cased as ST1 and C1; the overall multiplier 2 applies
                    ' on top of any column multiplier.
                    import.StationID = "st1" : import.CCode = "c1" : import.Multiplier = 2
                    Assert.True(Await import.ConvertAsync(Nothing, CancellationToken.None))

                    ' import.DataTable names a tab-delimited file with a header line, which is
                    ' read back here instead of a database table.
                    Dim lines As String() = File.ReadAllLines(import.DataTable)
                    Dim head As List(Of String) = lines(0).Split(vbTab).ToList
                    Dim recs = lines.Skip(1).Select(Function(l) l.Split(vbTab)).ToList
                    ' Looks a field up by its header name, so the checks do not depend on the
                    ' order of the columns the engine writes.
                    Dim col = Function(r As String(), f As String) r(head.IndexOf(f))
                    Assert.Equal(2, recs.Count)        ' row 2: "x" is no number; row 3: site B; row 4: no such date
                    ' '<0.5' splits into RCode '<' and 0.5, which the overall multiplier doubles
                    ' to 1; the date '2021-03-04' and time '1330' combine into 13:30:00.
                    Assert.Equal({"ST1", "2021-03-04 13:30:00", "DO", "<", "1", "C1"}, {col(recs(0), "Station_ID"), col(recs(0), "Date_Time"), col(recs(0), "PCode"), col(recs(0), "RCode"), col(recs(0), "Result"), col(recs(0), "CCode")})
                    ' Temp_F's 50 is halved by its column multiplier 0.5 and doubled by the
                    ' overall 2, so 50 is written unchanged.
                    Assert.Equal({"TEMP", "50"}, {col(recs(1), "PCode"), col(recs(1), "Result")})
                    ' Row 2's bad value is named in quotes and row 4's date is reported as
                    ' invalid, each in its own warning.
                    Assert.Contains(import.Warnings, Function(w) w.Contains("'x'"))
                    Assert.Contains(import.Warnings, Function(w) w.Contains("invalid date"))
                    Assert.DoesNotContain(import.Warnings, Function(w) w.Contains("limits"))
                    ' Both imported records come from row 1, one for each of its two value
                    ' columns.
                    Assert.Equal(2, import.NumRecordsImported)
                End Using
            End Using
        Finally
            File.Delete(txt)
            GraphJobTests.DeleteProject(fn)
        End Try
    End Function

    ''' <summary>
    ''' File &gt; Open External on a mapped table of another SQLite database: opened as the
    ''' temporary external-data table and then as a permanent Working table, each with the two DO
    ''' rows; then a mapping without Station_ID must keep the parameter code out of Station_ID.
    ''' </summary>
    <Fact>
    Public Sub OpenExternal_AMappedTableOfAnotherSQLiteDatabase_IsImportedAndShown()
        ' Samples has two DO rows and one PH row; the mapping below selects DO, so two rows are
        ' expected each time.
        Dim ext As String = SQLiteFile("CREATE TABLE Samples (Site TEXT, Param TEXT, Sampled TEXT, Val REAL)",
                                       "INSERT INTO Samples VALUES ('S1', 'DO', '2020-05-01 08:00:00', 7.5), ('S2', 'DO', '2020-05-02 08:00:00', 6.25), ('S1', 'PH', '2020-05-01 08:00:00', 7)")
        Try
            MainWindow.Run("External", Async Function(f As frmMain)
                                           Dim p = modWRDB.Project
                                           Assert.True(Await p.CreateAllSupportTablesAsync())
                                           ' the connection and the table's field mapping, as Manage Connections saves them
                                           clsConnections.ConnectionInfo("ExtConn") = New clsExternalConnection("ExtConn", clsDB.enumDBType.SQLite, ext, "", "", "")
                                           ' The field mapping: the four source columns in order,
                                           ' then 16 '(None)' entries, 20 in all.
                                           Dim Fields As New ArrayList({"Site", "Param", "Sampled", "Val"}.Concat(Enumerable.Repeat("(None)", 16)).ToList)
                                           ' The ArrayList holding DO and the range Date.MinValue
                                           ' to Date.MaxValue are what limit the rows here; every
                                           ' date falls within that range, so only the DO filter
                                           ' removes a row.
                                           clsConnections.TableMappingInfo("ExtConn", "Samples") = New clsTableMapping("Samples", "Samples", False, Fields, New ArrayList, New ArrayList, New ArrayList, New ArrayList({"DO"}), Date.MinValue, Date.MaxValue)
                                           ' a temporary table (the project's external-data table), then a permanent one named in frmTracking
                                           For Each Permanent In {False, True}
                                               ' Each pass answers the connect dialog by finding
                                               ' its controls by name, choosing the connection and
                                               ' table and setting the permanent box, then closing
                                               ' it with OK.
                                               MainWindow.Answer(Of WRDB.Controls.frmConnect)(Sub(d)
                                                                                                  d.Controls.Find("cboConnectionName", True).OfType(Of ComboBox).Single.Text = "ExtConn"
                                                                                                  d.Controls.Find("cboTables", True).OfType(Of ComboBox).Single.Text = "Samples"
                                                                                                  d.Controls.Find("chkPermanent", True).OfType(Of CheckBox).Single.Checked = Permanent
                                                                                                  d.DialogResult = DialogResult.OK
                                                                                              End Sub)
                                               ' The tracking form is answered only on the
                                               ' permanent pass, with the new table's name.
                                               If Permanent Then MainWindow.Answer(Of frmTracking)(Sub(d)
                                                                                                       d.txtTableName.Text = "Samples1"
                                                                                                       d.btnOK.PerformClick()
                                                                                                   End Sub)
                                               MainWindow.Click(f.mnuFileOpenExternal)
                                               ' The browser to wait for: the project's
                                               ' external-data table on the first pass, Samples1 on
                                               ' the second.
                                               Dim Table As String = If(Permanent, "Samples1", clsProject.ExtData)
                                               ' Done when a browser on that table shows both DO
                                               ' rows.
                                               Await ExportTests.JobDone(f, Function() Application.OpenForms.OfType(Of frmBrowser).Any(Function(b) b.TableName = Table AndAlso b.dgBrowser.RowCount = 2))
                                               Dim recs = p.DB.GetRecordList($"SELECT Station_ID, PCode, Result FROM {p.FullTableName(Table)} ORDER BY Station_ID")
                                               Assert.Equal({"S1", "S2"}, recs.Select(Function(r) CStr(r(0))).ToArray)
                                               ' Ordered by Station_ID, recs(1) is S2 with 6.25.
                                               Assert.Equal(6.25, CDbl(recs(1)(2)), 4)
                                           Next
                                           ' Station_ID left unmapped, with no station but a parameter selected: the parameter code is no station
                                           clsConnections.TableMappingInfo("ExtConn", "NoSite") = New clsTableMapping("NoSite", "Samples", False, New ArrayList({"(None)", "Param", "Sampled", "Val"}.Concat(Enumerable.Repeat("(None)", 16)).ToList), New ArrayList, New ArrayList, New ArrayList, New ArrayList({"DO"}), Date.MinValue, Date.MaxValue)
                                           MainWindow.Answer(Of WRDB.Controls.frmConnect)(Sub(d)
                                                                                              d.Controls.Find("cboConnectionName", True).OfType(Of ComboBox).Single.Text = "ExtConn"
                                                                                              d.Controls.Find("cboTables", True).OfType(Of ComboBox).Single.Text = "NoSite"
                                                                                              d.Controls.Find("chkPermanent", True).OfType(Of CheckBox).Single.Checked = False
                                                                                              d.DialogResult = DialogResult.OK
                                                                                          End Sub)
                                           MainWindow.Click(f.mnuFileOpenExternal)
                                           ' Reads Station_ID of every row of the external-data
                                           ' table, turning nulls into empty strings through
                                           ' TestNull.
                                           Dim Stations As Func(Of String()) = Function() p.DB.GetRecordList($"SELECT Station_ID FROM {p.FullTableName(clsProject.ExtData)}").Select(Function(r) CStr(TestNull(r(0), ""))).ToArray
                                           ' Waits until no station starts with 'S', that is until
                                           ' the S1 and S2 rows of the earlier temporary open have
                                           ' been replaced.
                                           Await ExportTests.JobDone(f, Function() Not Stations().Any(Function(s) s.StartsWith("S")))
                                           ' The parameter code DO must not have been written into
                                           ' Station_ID.
                                           Assert.DoesNotContain("DO", Stations())
                                           ' Samples1, the permanent table from the second pass,
                                           ' must be registered as a Working table.
                                           Assert.Equal(clsProject.enumTableTypes.Working, p.GetTableType("Samples1"))
                                       End Function)
        Finally
            GraphJobTests.DeleteProject(ext)
        End Try
    End Sub

    ''' <summary>
    ''' Edit &gt; Import &gt; Open Data File/Table maps a text file onto WRDB fields and shows it in
    ''' a browser as the external-data table, leaving Data1 untouched.
    ''' </summary>
    <Fact>
    Public Sub OpenDataFile_MapsATextFileOntoWRDBFields_AndShowsItAsATable()
        Dim txt As String = TempFile(".txt")
        File.WriteAllLines(txt, {"Station_ID" & vbTab & "Date_Time" & vbTab & "PCode" & vbTab & "Result",
                                 "S1" & vbTab & "2020-05-01 08:00" & vbTab & "DO" & vbTab & "7.5",
                                 "S2" & vbTab & "2020-05-02 09:30" & vbTab & "DO" & vbTab & "6",
                                 "S2" & vbTab & "2020-05-03 09:30" & vbTab & "TEMP" & vbTab & "21"})
        Try
            MainWindow.Run("OpenData", Async Function(f As frmMain)
                                           Dim p = Await OpenData1(f)
                                           ' Edit > Import > Open Data File/Table: the file, then its mapping (the columns of WRDB's names are mapped by name)
                                           MainWindow.AnswerFile(txt)
                                           ' The mapping form is accepted as it is offered, the
                                           ' file's columns being named as WRDB's fields.
                                           MainWindow.Answer(Of WRDB.Controls.frmTableMapping)(Sub(d) d.AcceptButton.PerformClick())
                                           MainWindow.Click(f.mnuImportData)
                                           Dim b As frmBrowser = Nothing
                                           ' The lambda also assigns b, so the browser found when
                                           ' the wait ends is the one checked.
                                           Await MainWindow.Until(Function()
                                                                      b = Application.OpenForms.OfType(Of frmBrowser).FirstOrDefault(Function(x) x.TableName = clsProject.ExtData)
                                                                      Return b IsNot Nothing AndAlso b.dgBrowser.RowCount = 3
                                                                  End Function, 30)
                                           ' Ordered by Date_Time: S1 on 1 May, S2 on 2 and 3 May,
                                           ' the last being TEMP 21.
                                           Dim recs = p.DB.GetRecordList($"SELECT Station_ID, PCode, Result FROM {p.FullTableName(clsProject.ExtData)} ORDER BY Date_Time")
                                           Assert.Equal({"S1", "S2", "S2"}, recs.Select(Function(r) CStr(r(0))).ToArray)
                                           Assert.Equal({"DO", "DO", "TEMP"}, recs.Select(Function(r) CStr(r(1))).ToArray)
                                           Assert.Equal(21, CDbl(recs(2)(2)), 4)
                                           ' Open Data File writes only to the external-data
                                           ' table, so Data1 stays empty.
                                           Assert.Equal(0, p.GetRecordCount("Data1"))
                                       End Function)
        Finally
            File.Delete(txt)
        End Try
    End Sub

    ''' <summary>
    ''' Edit > Import > LSPC/EFDC Files twice in a session: an EFDC .out file of 2000, then an LSPC air file of 2020 (the dates
    ''' kept from the first lie outside its range and give way to its own), each with every time step of its series appended.
    ''' </summary>
    <Fact>
    Public Sub ImportLSPC_AnEfdcFileThenAnAirFile_AllTheirSeriesAreAppendedToTheWorkingTable()
        ' A fresh folder from TempFile holds both files; Directory.Delete with True removes it and
        ' its contents in Finally.
        Dim Folder As String = TempFile("")
        Directory.CreateDirectory(Folder)
        ' The air file is named MET1, which the query below expects as the station of its records.
        Dim air As String = Path.Combine(Folder, "MET1.air"), efdc As String = Path.Combine(Folder, "efdc.out")
        ' an EFDC output file as clsDataEFDC reads it: I J K, the day of 2000, then one value per constituent named after the fifth
        File.WriteAllLines(efdc, {"  I   J   K   DAY   HOUR  TEM", " 12  34   3  1.5  20.1", " 12  34   3  2.5  21.2"})
        ' an LSPC air file as clsDataLspcAir reads it: its constituents after the Label line, then the values after DATE/TIME ... VALUES
        File.WriteAllLines(air, {"* LSPC weather input", "  Label       Description",
                                 "  TATM                    Air temperature (C)",
                                 "  PREC                    Precipitation (in)",
                                 "", "  DATE/TIME       VALUES", "  ----------------------",
                                 "  1 2020 5 1 1 0 10.5 0.1", "  1 2020 5 1 2 0 12 0", "  1 2020 5 1 24 0 8 0.25"})
        Try
            MainWindow.Run("LSPC", Async Function(f As frmMain)
                                       Dim p = Await OpenData1(f)
                                       ' Edit > Import > LSPC/EFDC Files: the file, then the series to take (all; for the air file TATM converted to a PCode typed in)
                                       MainWindow.AnswerFile(efdc)
                                       MainWindow.Answer(Of frmImportLSPC)(Sub(d) d.OK_Button.PerformClick())
                                       MainWindow.Click(f.mnuImportLSPC)
                                       ' The EFDC file's two TEM records must be in Data1 before
                                       ' the second import starts.
                                       Await ExportTests.JobDone(f, Function() p.GetRecordCount("Data1") = 2)
                                       MainWindow.AnswerFile(air)
                                       MainWindow.Answer(Of frmImportLSPC)(Sub(d)
                                                                               ' The TATM row is found by its name in column 1, and
                                                                               ' its column 3 cell, Convert To, is edited as a user
                                                                               ' would: begin the edit, type, end the edit.
                                                                               d.dgParameters.CurrentCell = d.dgParameters.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = "TATM").Cells(3)
                                                                               d.dgParameters.BeginEdit(True)
                                                                               d.dgParameters.EditingControl.Text = "temp_of_air_c"
                                                                               d.dgParameters.EndEdit()
                                                                               d.OK_Button.PerformClick()
                                                                           End Sub)
                                       MainWindow.Click(f.mnuImportLSPC)
                                       ' Eight records in all: 2 from the EFDC file plus 3 time
                                       ' steps × 2 constituents from the air file.
                                       Await ExportTests.JobDone(f, Function() p.GetRecordCount("Data1") = 8)
                                       ' DAY 1.5 and 2.5 become 2000-01-02 12:00 and 2000-01-03
                                       ' 12:00, one and a half and two and a half days after the
                                       ' start of 1 January 2000.
                                       Assert.Equal({#2000-01-02 12:00#, #2000-01-03 12:00#}, p.DB.GetRecordList("SELECT Date_Time FROM Data1 WHERE PCode='TEM' ORDER BY Date_Time").Select(Function(r) CDate(r(0))).ToArray)
                                       ' Ordered by PCode then date, PREC's three rows come before
                                       ' the three renamed TATM rows.
                                       Dim recs = p.DB.GetRecordList("SELECT Station_ID, PCode, Date_Time, Result FROM Data1 WHERE Station_ID='MET1' ORDER BY PCode, Date_Time")
                                       Assert.Equal({"MET1", "PREC"}, {CStr(recs(0)(0)), CStr(recs(0)(1))})
                                       Assert.Equal({0.1, 0, 0.25}, recs.Take(3).Select(Function(r) Math.Round(CDbl(r(3)), 4)).ToArray)
                                       ' 'temp_of_air_c' is stored upper-cased and cut to its
                                       ' first 10 characters, 'TEMP_OF_AI'.
                                       Assert.Equal({"TEMP_OF_AI", "TEMP_OF_AI"}, {CStr(recs(3)(1)), CStr(recs(5)(1))})
                                       Assert.Equal(New Date(2020, 5, 2, 0, 0, 0), CDate(recs(5)(2)))     ' hour 24 is the next day's 00:00
                                       Assert.Equal(8, CDbl(recs(5)(3)), 4)
                                   End Function)
        Finally
            Directory.Delete(Folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Edit > Import > LSPC/EFDC Files, multipliers typed in and their cells left: an emptied one shows "1.0" and imports the
    ''' values unchanged, a code typed in lower case shows upper-cased and converts; one picked from Constants (Sq. Feet to Sq.
    ''' Meters) converts by its factor. One not taken whose Convert To was emptied (.NET's grid stores DBNull) closes the form.
    ''' </summary>
    <Fact>
    Public Sub ImportLSPC_AnEmptiedMultiplierIsOne_AndATypedCodeIsUpperCased()
        ' The folder holds MET2.air with four constituents, FLOW, WTMP, AREA and WIND, over two
        ' time steps.
        Dim Folder As String = TempFile("")
        Directory.CreateDirectory(Folder)
        Dim air As String = Path.Combine(Folder, "MET2.air"), Shown As String() = Nothing
        File.WriteAllLines(air, {"* LSPC weather input", "  Label       Description", "  FLOW                    Flow (cfs)",
                                 "  WTMP                    Water temperature (C)", "  AREA                    Area (sq ft)", "  WIND                    Wind speed (m/s)", "",
                                 "  DATE/TIME       VALUES", "  ----------------------", "  1 2020 5 1 1 0 10.5 20 100 3", "  1 2020 5 1 2 0 12 25 200 4"})
        Try
            MainWindow.Run("LSPCMult", Async Function(f As frmMain)
                                           Dim p = Await OpenData1(f)
                                           MainWindow.AnswerFile(air)
                                           MainWindow.Answer(Of frmImportLSPC)(Sub(d)
                                                                                   ' Finds a row by the constituent name in column 1;
                                                                                   ' Single fails if the name is missing or appears
                                                                                   ' twice.
                                                                                   Dim Row = Function(Name As String) d.dgParameters.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = Name)
                                                                                   ' FLOW's multiplier is emptied and WTMP's set to
                                                                                   ' 'c2f'; each edit is committed by moving
                                                                                   ' CurrentCell to that row's Convert To cell.
                                                                                   For Each t In {("FLOW", ""), ("WTMP", "c2f")}
                                                                                       d.dgParameters.CurrentCell = Row(t.Item1).Cells(2)
                                                                                       d.dgParameters.BeginEdit(True)
                                                                                       d.dgParameters.EditingControl.Text = t.Item2
                                                                                       d.dgParameters.CurrentCell = Row(t.Item1).Cells(3)     ' the cell left, as a click on another does
                                                                                   Next
                                                                                   ' AREA's multiplier cell is made current, so the
                                                                                   ' Constants menu item fills that cell with its
                                                                                   ' square-feet conversion.
                                                                                   d.dgParameters.CurrentCell = Row("AREA").Cells(2)
                                                                                   d.SqFeetToSqMetersToolStripMenuItem.PerformClick()
                                                                                   ' Captured inside the handler, since the form has
                                                                                   ' closed by the time Run returns; asserted
                                                                                   ' afterwards.
                                                                                   Shown = {CStr(Row("FLOW").Cells(2).Value), CStr(Row("WTMP").Cells(2).Value)}
                                                                                   ' WIND is not taken and its Convert To cell holds
                                                                                   ' DBNull, which OK must still accept.
                                                                                   Row("WIND").Cells(0).Value = False
                                                                                   Row("WIND").Cells(3).Value = DBNull.Value
                                                                                   d.OK_Button.PerformClick()
                                                                               End Sub)
                                           MainWindow.Click(f.mnuImportLSPC)
                                           ' Six records: FLOW, WTMP and AREA at two steps each,
                                           ' with WIND left out.
                                           Await ExportTests.JobDone(f, Function() p.GetRecordCount("Data1") = 6)
                                           ' FLOW's 10.5 and 12 are unchanged; WTMP's 20 and 25
                                           ' become 68 and 77 (× 1.8 + 32); AREA's 100 and 200
                                           ' become 9.29 and 18.58, a factor of 0.0929 at four
                                           ' decimal places.
                                           Assert.Equal({"AREA 9.29", "AREA 18.58", "FLOW 10.5", "FLOW 12", "WTMP 68", "WTMP 77"}, p.DB.GetRecordList("SELECT PCode, Result FROM Data1 ORDER BY PCode, Date_Time").Select(Function(r) $"{r(0)} {Math.Round(CDbl(r(1)), 4)}"))
                                       End Function)
            Assert.Equal({"1.0", "C2F"}, Shown)
        Finally
            Directory.Delete(Folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Edit > Import > Saved Imports: a saved import script run from its menu item (through the machine's Python, with pandas)
    ''' reads its control file and leaves its records and their table's name beside it, which are imported; Edit opens it in
    ''' Notepad, Delete removes it.
    ''' </summary>
    <Fact>
    Public Sub SavedImport_RunFromItsMenuItem_ImportsWhatTheScriptWrote_ThenEditedAndDeleted()
        MainWindow.RunWithSystemPython("ImpSaved", Async Function(f As frmMain)
                                       Dim p = modWRDB.Project
                                       Assert.True(Await p.CreateAllSupportTablesAsync())
                                       ' The script goes into the project's private folder for
                                       ' imports; its menu item is listed by the file name without
                                       ' .py.
                                       Dim Script As String = Path.Combine(p.PrivateDir(clsAIAssistant.enumAIType.Import), "Field sheet.py")
                                       Directory.CreateDirectory(Path.GetDirectoryName(Script))
                                       ' VB strings have no escapes, so '\t' and '\n' reach Python
                                       ' as written and Python reads them as tab and newline; the
                                       ' script opens 'Field sheet.ctl' and writes 'Field
                                       ' sheet.txt' and 'Field sheet.md' by relative name, and the
                                       ' assertions find the .md beside the script.
                                       File.WriteAllLines(Script, {"import pandas as pd",
                                           "ctl = dict(l.split(' = ', 1) for l in open('Field sheet.ctl').read().splitlines() if ' = ' in l)",
                                           "df = pd.DataFrame({'Station_ID': ['S1', 'S2'], 'Date_Time': ['2021-06-01 10:00', '2021-06-02 11:30'], 'PCode': ['DO', 'DO'], 'Result': [8.5, 9.25]})",
                                           "df.to_csv('Field sheet.txt', sep='\t', index=False)",
                                           "open('Field sheet.md', 'w').write('# From ' + ctl['Database Type'] + '\n\nImport Table Name: Field1\n')"})
                                       ' The submenu is shown while its items are searched and
                                       ' hidden again before the item is clicked.
                                       f.mnuImportSaved.ShowDropDown()
                                       Dim item = f.mnuImportSaved.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Field sheet")
                                       f.mnuImportSaved.HideDropDown()
                                       MainWindow.Click(item)
                                       ' Field1 is the table the script's .md names; done when it
                                       ' exists with its two rows.
                                       Await ExportTests.JobDone(f, Function() p.DB.TableExists("Field1") AndAlso p.GetRecordCount("Field1") = 2)
                                       ' The .md holds the Database Type read from the control
                                       ' file, so 'SQLite' there shows the control file gave that
                                       ' value.
                                       Assert.Contains("SQLite", File.ReadAllText(Path.ChangeExtension(Script, "md")))
                                       Dim recs = p.DB.GetRecordList("SELECT Station_ID, Date_Time, Result FROM Field1 ORDER BY Station_ID")
                                       ' Ordered by Station_ID, recs(1) is S2: '2021-06-02 11:30'
                                       ' read back as a date, with result 9.25.
                                       Assert.Equal(New Date(2021, 6, 2, 11, 30, 0), CDate(recs(1)(1)))
                                       Assert.Equal(9.25, CDbl(recs(1)(2)), 4)
                                       Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("2 records were acquired and imported to Field1")))

                                       ' Edit and Delete each ask for the script in a frmSelect
                                       ' list, answered by selecting 'Field sheet' and clicking
                                       ' OK.
                                       For Each Action In {f.mnuImportSavedEdit, f.mnuImportSavedDelete}
                                           MainWindow.Answer(Of WRDB.Controls.frmSelect)(Sub(d)
                                                                                             Dim lst = DirectCast(d.Controls.Find("lstItems", True)(0), ListBox)
                                                                                             lst.SelectedIndex = lst.FindString("Field sheet")
                                                                                             DirectCast(d.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                                                                         End Sub)
                                           MainWindow.Click(Action)
                                           ' Edit is done once MainWindow.Opened records the
                                           ' script's path; Delete is checked after the loop.
                                           If Action Is f.mnuImportSavedEdit Then Await MainWindow.Until(Function() MainWindow.Opened.Contains(Script))
                                       Next
                                       ' Delete is done once the script file is gone.
                                       Await MainWindow.Until(Function() Not File.Exists(Script))
                                   End Function)
    End Sub

    ''' <summary>
    ''' Edit &gt; Append Tables adds a Working table of another project in the same workspace to
    ''' Data1: one record plus two gives three.
    ''' </summary>
    <Fact>
    Public Sub AppendTables_AWorkingTableOfAnotherProjectOfTheWorkspace_IsAppendedToTheActiveTable()
        MainWindow.Run("Append", Async Function(f As frmMain)
                                     Dim p = Await OpenData1(f)
                                     p.DB.ExecuteNonQuery("INSERT INTO Data1 (Station_ID, Date_Time, PCode, Result) VALUES ('S1', '2020-01-01 00:00:00', 'DO', 1)")
                                     ' a second SQLite project of the same workspace, with a Working table of two records
                                     ProjectTests.NewWorkspaceProject("Other", modSettings.ApplicationSettings.WorkspacePath)
                                     ' The project is opened by name in a Using block, so it is
                                     ' disposed before the append reads its table.
                                     Using o As New clsProject("Other", False)
                                         ' The same schema version as the active project, set
                                         ' before its table is created.
                                         o.SchemaVersion = p.SchemaVersion
                                         Assert.True(o.CreateTable(clsProject.enumTableTypes.Working, "Field"))
                                         o.DB.ExecuteNonQuery("INSERT INTO Field (Station_ID, Date_Time, PCode, Result) VALUES ('S7', '2020-02-01 10:00:00', 'DO', 7.5), ('S8', '2020-02-02 10:00:00', 'TEMP', 20)")
                                     End Using
                                     ' Edit > Append Tables: the source project, then its table
                                     MainWindow.Answer(Of frmProject)(Sub(d)
                                                                          ' Single fails unless exactly one listed project is
                                                                          ' named Other.
                                                                          d.lvwProjects.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Other").Selected = True
                                                                          d.btnOpen.PerformClick()
                                                                      End Sub)
                                     MainWindow.Answer(Of frmOpen)(Sub(d)
                                                                       d.lstTables.SelectedItem = "Field"
                                                                       d.btnOK.PerformClick()
                                                                   End Sub)
                                     MainWindow.Click(f.mnuEditAppend)
                                     ' Three records: S1 already there, S7 and S8 appended.
                                     Await ExportTests.JobDone(f, Function() p.GetRecordCount("Data1") = 3)
                                     Dim recs = p.DB.GetRecordList("SELECT Station_ID, Result FROM Data1 ORDER BY Station_ID")
                                     Assert.Equal({"S1", "S7", "S8"}, recs.Select(Function(r) CStr(r(0))).ToArray)
                                     ' recs(1) is S7 in Station_ID order, carrying 7.5.
                                     Assert.Equal(7.5, CDbl(recs(1)(1)), 4)
                                 End Function)
    End Sub

    ''' <summary>
    ''' Import Data from BASINS (frmImportGIS, which no menu opens): a missing download folder is told once for each import
    ''' checked (met, then USGS: each goes on to the next); with the met files there, the station layer (.dbf, read through
    ''' OleDb, which Windows alone has) gives the program's own message.
    ''' </summary>
    <Fact>
    Public Sub ImportBASINS_MetData_TellsOfAMissingFolder_AndReadsUpToTheStationLayer()
        Dim Folder As String = TempFile("")
        ' The second folder holds met/met1.wdm and met/met1.dbf, both empty; the first, 'none', is
        ' never created.
        Directory.CreateDirectory(Path.Combine(Folder, "met"))
        File.WriteAllText(Path.Combine(Folder, "met", "met1.wdm"), "")
        File.WriteAllText(Path.Combine(Folder, "met", "met1.dbf"), "")
        Try
            MainWindow.Run("Basins", Async Function(f As frmMain)
                                         Dim p = Await OpenData1(f)
                                         ' The missing folder first, then the one holding the met
                                         ' files.
                                         For Each BasinsFolder In {Path.Combine(Folder, "none"), Folder}
                                             ' The engine and the form are made fresh for each
                                             ' folder and disposed at the end of each pass.
                                             Using import As New clsWRDBImport(Nothing, p), frm As New frmImportGIS(BasinsFolder, import)
                                                 ' Only the met and USGS daily imports are checked.
                                                 frm.chkAll.Checked = False
                                                 frm.chkMetObs.Checked = True
                                                 frm.chkUSGSDaily.Checked = True
                                                 ' The answer clicks OK as soon as the dialog shows;
                                                 ' ShowDialog returns once it has closed.
                                                 MainWindow.Answer(Of frmImportGIS)(Sub(d) d.btnOK.PerformClick())
                                                 frm.ShowDialog(f)
                                             End Using
                                         Next
                                         ' Waits for the OleDb message, the last one expected.
                                         Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("OleDb")))
                                         ' Three messages in all: the download-directory one, one
                                         ' naming nwis, then the OleDb one.
                                         Assert.Equal(3, MainWindow.Messages.Count)
                                         Assert.Contains("BASINS download directory", MainWindow.Messages(0))      ' told once (no "Unable to find" after it)
                                         Assert.Contains("nwis", MainWindow.Messages(1))
                                         Assert.Contains("OleDb is not implemented", MainWindow.Messages(2))
                                         MainWindow.Messages.RemoveAt(2)
                                         ' Neither pass writes to Data1.
                                         Assert.Equal(0, p.GetRecordCount("Data1"))
                                     End Function)
        Finally
            Directory.Delete(Folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Edit > Import > LSPC/EFDC Files: a start date typed past the file's last date (Mono's picker refuses a date outside
    ''' its limits with an error) gives way to that last date, and only its time step is imported.
    ''' </summary>
    <Fact>
    Public Sub ImportLSPC_AStartDateTypedPastTheFilesLastDate_ImportsTheLastTimeStepOnly()
        Dim air As String = TempFile(".air")
        ' TATM at two times, hour 1 and hour 24 of 1 May 2020; the second is read as 2 May 00:00,
        ' the only date the assertion below accepts.
        File.WriteAllLines(air, {"* LSPC weather input", "  Label       Description", "  TATM                    Air temperature (C)", "",
                                 "  DATE/TIME       VALUES", "  ----------------------", "  1 2020 5 1 1 0 10.5", "  1 2020 5 1 24 0 8"})
        Try
            MainWindow.Run("LSPCDates", Async Function(f As frmMain)
                                            Dim p = Await OpenData1(f)
                                            MainWindow.AnswerFile(air)
                                            MainWindow.Answer(Of frmImportLSPC)(Sub(d)
                                                                                    d.dtEnd.Value = d.dtEnd.MaxDate     ' (an earlier import's end date is kept)
                                                                                    ' Either reading of '09', 9 May or 1 September, lies
                                                                                    ' past the file's last date of 2 May, so the test
                                                                                    ' holds whichever field the picker's format puts
                                                                                    ' first.
                                                                                    TypeInto(d.dtStart, "09")   ' 9 May or 1 September
                                                                                    ' Focus moves off the picker before OK is clicked,
                                                                                    ' as it would when a user clicks the button.
                                                                                    d.OK_Button.Focus()
                                                                                    d.OK_Button.PerformClick()
                                                                                End Sub)
                                            MainWindow.Click(f.mnuImportLSPC)
                                            ' Waits for any record, then requires exactly one,
                                            ' dated 2 May 00:00.
                                            Await ExportTests.JobDone(f, Function() p.GetRecordCount("Data1") > 0)
                                            Assert.Equal({#2020-05-02#}, p.DB.GetRecordList("SELECT Date_Time FROM Data1").Select(Function(r) CDate(r(0))).ToArray)
                                        End Function)
        Finally
            File.Delete(air)
        End Try
    End Sub

    ''' <summary>Types Text into a date picker's first field as the keyboard does (Right selects the field; each key goes to its window).</summary>
    Friend Shared Sub TypeInto(Picker As DateTimePicker, Text As String)
        ' The Windows Forms assembly is found through Control's type, and the internal types are
        ' looked up in it by name.
        Dim Forms = GetType(Control).Assembly, Msg = Forms.GetType("System.Windows.Forms.Msg")
        ' Finds the non-public static SendMessage of XplatUI taking a handle, a Msg and two IntPtr
        ' values; if that method is absent, Send is Nothing and the Invoke below throws.
        Dim Send = Forms.GetType("System.Windows.Forms.XplatUI").GetMethod("SendMessage", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(IntPtr), Msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        ' Focus first, so the picker is the active control when the keys arrive.
        Picker.Focus()
        ' [Enum].ToObject turns the number into the Msg type that SendMessage's parameter
        ' requires, and the key code goes in the first IntPtr.
        Send.Invoke(Nothing, {Picker.Handle, [Enum].ToObject(Msg, &H100), New IntPtr(Keys.Right), IntPtr.Zero})     ' WM_KEYDOWN
        For Each c In Text
            ' Each character is sent as its UTF-16 code from AscW, one message per character, in
            ' order.
            Send.Invoke(Nothing, {Picker.Handle, [Enum].ToObject(Msg, &H102), New IntPtr(AscW(c)), IntPtr.Zero})    ' WM_CHAR
        Next
    End Sub

End Class
