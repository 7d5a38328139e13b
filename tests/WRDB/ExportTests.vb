' Drives the program's export, save, project-management and saved-item menus end to end. Each test
' runs inside MainWindow.Run, or inside a variant that uses the system Python or the AI assistant.
' It builds a small Data1 table through OpenData1, registers the answers for the dialogs a menu
' click will raise, clicks the menu, and waits with JobDone for the background job to end and its
' output to appear. Output files and folders get unique temp paths from TempFile and are deleted
' in Finally blocks. Assertions then read the files through EPPlus, SharpZipLib and the BMD
' readers, or query the project's database.
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports OfficeOpenXml
Imports WRDB.Data
Imports Xunit

' Save > Export and File > Project Management > Backup/Restore, run from the main window's menus on a SQLite project;
' the saved exports, views and Python graphs and maps (AI through the local stand-in).
<Collection("AIServer")>
Public Class ExportTests

    ''' <summary>
    ''' Takes the collection's shared fixture so the tests run inside the AIServer collection;
    ''' nothing from it is kept.
    ''' </summary>
    Public Sub New(fx As AIServerFixture)
    End Sub

    ''' <summary>
    ''' The "N" format gives 32 hex digits with no hyphens, so each call names a fresh path in the
    ''' temp folder. Only the name is made, not the file. With an empty Extension the result also
    ''' serves as a folder name.
    ''' </summary>
    Private Shared Function TempFile(Extension As String) As String
        Return Path.Combine(Path.GetTempPath, $"wrdbexport_{Guid.NewGuid:N}{Extension}")
    End Function

    ''' <summary>The support tables, stations ST1 and ST2, PCodes DO and TEMP, and a Working table Data1 of three records, open in a browser.</summary>
    Friend Shared Async Function OpenData1(f As frmMain) As Task(Of clsProject)
        ' Uses the global current project that MainWindow.Run has opened and hands the same object
        ' back to the caller.
        Dim p = modWRDB.Project
        ' Support tables must exist before the rows below are inserted and before the import,
        ' whose stations and PCodes refer to them.
        Assert.True(Await p.CreateAllSupportTablesAsync())
        Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
        p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('ST1', 'Station 1')")
        p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('ST2', 'Station 2')")
        p.DB.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name) VALUES ('DO', 'Dissolved oxygen')")
        p.DB.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name) VALUES ('TEMP', 'Temperature')")
        ' The three records are staged as a tab-delimited text file with a header row, because
        ' ImportTableAsync reads files rather than rows. Their results are ST1/DO 7.5, ST1/TEMP
        ' 21.25 and ST2/DO 6, the values the later assertions check.
        Dim txt As String = TempFile(".txt")
        File.WriteAllLines(txt, {"Station_ID" & vbTab & "Date_Time" & vbTab & "PCode" & vbTab & "Result",
                                 "ST1" & vbTab & "2020-05-01 08:00:00" & vbTab & "DO" & vbTab & "7.5",
                                 "ST1" & vbTab & "2020-05-01 08:00:00" & vbTab & "TEMP" & vbTab & "21.25",
                                 "ST2" & vbTab & "2020-05-02 09:30:00" & vbTab & "DO" & vbTab & "6"})
        Assert.True(Await p.ImportTableAsync("Data1", txt, True, False, f.prog, CancellationToken.None))
        ' The staging file is no longer needed once the import has returned True.
        File.Delete(txt)
        ' Opening Data1 in a browser makes it the active table, which the Save and Select menus
        ' act on.
        Assert.True(Await f.OpenDataTableAsync("Data1", f.prog))
        Return p
    End Function

    ''' <summary>Waits until the job started by a menu click has ended (its background task is gone) and condition holds.</summary>
    Friend Shared Function JobDone(f As frmMain, condition As Func(Of Boolean)) As Task
        ' AndAlso evaluates the condition only after the job's task has finished. A file that
        ' appears while the export is still running therefore does not end the wait early.
        Return MainWindow.Until(Function() Not f.Cancellation.IsTaskRunning AndAlso condition())
    End Function

    <Fact>
    Public Sub ExportFile_TheSelectedDataToTabText_AndToXlsx()
        ' Both paths are made before the run so the Finally block can delete them even when the
        ' run throws.
        Dim txt As String = TempFile(".txt"), xlsx As String = TempFile(".xlsx")
        Try
            MainWindow.Run("Export", Async Function(f As frmMain)
                                         Dim p = Await OpenData1(f)
                                         ' Clearing the prior selection query makes the first
                                         ' export treat the table as unselected and ask through
                                         ' frmConfirmSelection, which is answered OK.
                                         clsApplicationSettings.SetKey(modSettings.enumKey.PriorSelectSQL, "")      ' no selection left by an earlier run
                                         ' Save > Export > Data File, nothing selected yet: all data of the active table, tab-delimited
                                         MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                         ' Dialog answers are registered before the click that
                                         ' raises them. The file answer supplies the save path for
                                         ' the tab-delimited export.
                                         MainWindow.AnswerFile(txt, 1)
                                         MainWindow.Click(f.mnuExportFile)
                                         ' The wait ends once the job is over and the text file
                                         ' exists.
                                         Await JobDone(f, Function() File.Exists(txt))
                                         ' again as an Excel workbook, from the table's window (the selection is current now)
                                         Application.OpenForms.OfType(Of frmBrowser).First(Function(b) b.TableName = "Data1").Activate()
                                         MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) DirectCast(d.Controls.Find("btn1", True)(0), Button).PerformClick())   ' Continue using these query results
                                         MainWindow.AnswerFile(xlsx, 3)
                                         MainWindow.Click(f.mnuExportFile)
                                         ' Both exports happen in one run. The first leaves the
                                         ' selection that the second is asked to reuse.
                                         Await JobDone(f, Function() File.Exists(xlsx))
                                     End Function)

            ' After the run, the text file is read back with its header split on tabs.
            Dim lines As String() = File.ReadAllLines(txt)
            ' Header names are stripped of quotes and upper-cased, so the lookups below work
            ' whether or not the export quotes or re-cases field names.
            Dim head As List(Of String) = lines(0).Split(vbTab).Select(Function(h) h.Trim(""""c).ToUpper).ToList
            ' Records are sorted by Station_ID followed by PCode, so the order is ST1DO, ST1TEMP,
            ' ST2DO whatever order the export wrote. Index 0 is ST1/DO and index 2 is ST2/DO.
            Dim recs = lines.Skip(1).Select(Function(l) l.Split(vbTab).Select(Function(v) v.Trim(""""c)).ToArray).OrderBy(Function(r) r(head.IndexOf("STATION_ID")) & r(head.IndexOf("PCODE"))).ToList
            Assert.Equal(3, recs.Count)
            ' The result is compared as text: 7.5 must come out as "7.5", and 6 as "6" with no
            ' decimals.
            Assert.Equal({"ST1", "DO", "7.5"}, {recs(0)(head.IndexOf("STATION_ID")), recs(0)(head.IndexOf("PCODE")), recs(0)(head.IndexOf("RESULT"))})
            Assert.Equal({"ST2", "DO", "6"}, {recs(2)(head.IndexOf("STATION_ID")), recs(2)(head.IndexOf("PCODE")), recs(2)(head.IndexOf("RESULT"))})

            ' Only the workbook is reported as opened; the tab-delimited file is not.
            Assert.Equal({xlsx}, MainWindow.Opened)      ' the workbook is opened with its program
            Using pkg As New ExcelPackage(New FileInfo(xlsx))
                Dim ws = pkg.Workbook.Worksheets(1)
                ' Columns are looked up by their upper-cased header text, so the test does not
                ' depend on column order. The +1 in the lookups below turns a list index into a
                ' 1-based worksheet column.
                Dim cols = Enumerable.Range(1, ws.Dimension.End.Column).Select(Function(c) CStr(ws.Cells(1, c).Value).ToUpper).ToList
                ' Four used rows means one header row plus the three records.
                Assert.Equal(4, ws.Dimension.End.Row)
                ' Worksheet rows 2 to 4 are sorted as ST1DO, ST1TEMP, ST2DO. Row 1 of the sorted
                ' list is the TEMP reading at ST1, and row 2 is ST2's DO of 6.
                Dim rows = Enumerable.Range(2, 3).Select(Function(r) (S:=CStr(ws.Cells(r, cols.IndexOf("STATION_ID") + 1).Value), P:=CStr(ws.Cells(r, cols.IndexOf("PCODE") + 1).Value), V:=CDbl(ws.Cells(r, cols.IndexOf("RESULT") + 1).Value))).OrderBy(Function(r) r.S & r.P).ToList
                Assert.Equal(("ST1", "TEMP", 21.25), rows(1))
                Assert.Equal(6.0, rows(2).V)
            End Using
        Finally
            ' Both files are deleted whether or not the exports wrote them.
            File.Delete(txt)
            File.Delete(xlsx)
        End Try
    End Sub

    ''' <summary>
    ''' Save > Export > Data File as Binary Modeling Data (versions 1 and 2) and as R Data Frame, with a PCode (pH) that the
    ''' database orders after TEMP but a sort puts before it, and a result left blank.
    ''' </summary>
    <Fact>
    Public Sub ExportFile_ToBmdBmd2AndR_KeepsEachPCodesValues_AndABlankResult()
        ' The three outputs are the version 2 binary file, the version 1 binary file, and the R
        ' data frame written as text.
        Dim bmd As String = TempFile(".bmd"), bmd2 As String = TempFile(".bmd2"), rtxt As String = TempFile(".txt")
        Try
            MainWindow.Run("ExportBmd2", Async Function(f As frmMain)
                                             Dim p = Await OpenData1(f)
                                             Dim txt As String = TempFile(".txt")
                                             ' Two more rows go into Data1: ST2/pH 7.1, and ST1/pH
                                             ' with an empty result. Data1 now holds five records
                                             ' over the same two date-times.
                                             File.WriteAllLines(txt, {"Station_ID" & vbTab & "Date_Time" & vbTab & "PCode" & vbTab & "Result",
                                                                      "ST2" & vbTab & "2020-05-02 09:30:00" & vbTab & "pH" & vbTab & "7.1",
                                                                      "ST1" & vbTab & "2020-05-01 08:00:00" & vbTab & "pH" & vbTab & ""})
                                             Assert.True(Await p.ImportTableAsync("Data1", txt, True, False, f.prog, CancellationToken.None))
                                             File.Delete(txt)
                                             ' Clearing the prior selection again makes the first
                                             ' export confirm that it uses all data.
                                             clsApplicationSettings.SetKey(modSettings.enumKey.PriorSelectSQL, "")
                                             MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                             MainWindow.AnswerFile(bmd2, 5)
                                             MainWindow.Click(f.mnuExportFile)
                                             ' The wait also requires the main menu to be enabled
                                             ' again, so the next click is not made while the
                                             ' menus are still disabled.
                                             Await JobDone(f, Function() File.Exists(bmd2) AndAlso f.mnuMain.Enabled)
                                             Application.OpenForms.OfType(Of frmBrowser).First(Function(b) b.TableName = "Data1").Activate()
                                             ' The later exports reuse the current selection.
                                             ReportTests.ContinueWithSelection()
                                             MainWindow.AnswerFile(rtxt, 6)
                                             MainWindow.Click(f.mnuExportFile)
                                             ' An error report also ends the wait, so a failed
                                             ' export stops the run; the file reads below then
                                             ' fail the test.
                                             Await JobDone(f, Function() File.Exists(rtxt) OrElse MainWindow.Messages.Any(Function(m) m.StartsWith("frmError:")))
                                             ReportTests.ContinueWithSelection()
                                             MainWindow.AnswerFile(bmd, 4)
                                             MainWindow.Click(f.mnuExportFile)
                                             Await JobDone(f, Function() File.Exists(bmd) OrElse MainWindow.Messages.Any(Function(m) m.StartsWith("frmError:")))
                                         End Function)

            ' The version 2 reader is closed in Finally, before the outer Finally deletes the
            ' file.
            Dim r As New BMD2Net.clsBMD2(bmd2, False)
            Try
                ' Two moments are expected because the five records share two distinct date-times:
                ' 2020-05-01 08:00, which is moment 0, and 2020-05-02 09:30, which is moment 1.
                Assert.Equal(2, r.NumMoments)
                ' Values are looked up by PCode and station name through the reader's indexes.
                ' This checks that each PCode keeps its own values whether the export orders
                ' PCodes as the database does or sorted.
                Assert.Equal(21.25F, r.DataAtTime(0)(r.VariableIndex("TEMP"), r.SegmentIndex("ST1")))
                Assert.Equal(7.1F, r.DataAtTime(1)(r.VariableIndex("pH"), r.SegmentIndex("ST2")))
                ' The blank pH result at ST1 is written as -999 in the version 2 file.
                Assert.Equal(-999.0F, r.DataAtTime(0)(r.VariableIndex("pH"), r.SegmentIndex("ST1")))
            Finally
                r.Close()
            End Try

            Dim v1 As New clsBMD(bmd, False, 0, True, 0, 0, 0)
            Try
                Assert.Equal(21.25F, v1.Conc("TEMP", "ST1", 0))
                ' The version 1 reader gives NaN for the same blank pH result.
                Assert.True(Single.IsNaN(v1.Conc("pH", "ST1", 0)))
            Finally
                v1.Close()
            End Try

            ' The R file has Date-Time first, then Station_ID, then one column per PCode in sorted
            ' order: DO, pH, TEMP. Values have five decimals. A cell is empty where the result was
            ' blank, as for ST1's pH, or where there is no record, as for ST2's TEMP.
            Assert.Equal({"Date-Time" & vbTab & "Station_ID" & vbTab & "DO" & vbTab & "pH" & vbTab & "TEMP",
                          "05/01/2020 08:00" & vbTab & "ST1" & vbTab & "7.50000" & vbTab & "" & vbTab & "21.25000",
                          "05/02/2020 09:30" & vbTab & "ST2" & vbTab & "6.00000" & vbTab & "7.10000" & vbTab & ""}, File.ReadAllLines(rtxt))
        Finally
            File.Delete(bmd)
            File.Delete(bmd2)
            File.Delete(rtxt)
        End Try
    End Sub

    <Fact>
    Public Sub ProjectStatus_ListsEachTableWithItsRecordCount()
        ' The report text is captured inside the run and asserted after it has ended.
        Dim Text As String = Nothing
        MainWindow.Run("Status", Async Function(f As frmMain)
                                     Await OpenData1(f)
                                     ' Project Management > Project Status: an HTML report, opened in the browser
                                     MainWindow.Click(f.mnuMgmtProjectStatus)
                                     ' The status report counts as done once some file has been
                                     ' opened.
                                     Await JobDone(f, Function() MainWindow.Opened.Any)
                                     ' Tags and &nbsp; become spaces, so each table name and its
                                     ' count are separated only by whitespace for the patterns
                                     ' below.
                                     Text = System.Text.RegularExpressions.Regex.Replace(File.ReadAllText(MainWindow.Opened.Single), "<[^>]+>|&nbsp;", " ")
                                 End Function)
        ' The trailing \s keeps a count such as 2 from matching the start of a longer number like
        ' 20.
        Assert.Matches("Stations\s+2\s", Text)
        Assert.Matches("Pcodes\s+2\s", Text)
        Assert.Matches("Working Tables:\s+Data1\s+3\s", Text)
    End Sub

    <Fact>
    Public Sub Backup_TheActiveTableToAZip_ThenRestore_BringsItBack()
        ' The .fdb path is only the name of a file that is zipped and then deleted in the second
        ' half of the test.
        Dim zip As String = TempFile(".zip"), fdb As String = TempFile(".fdb")
        ' The archive's entry names are collected inside the run and asserted after it.
        Dim Entries As List(Of String) = Nothing
        Try
            MainWindow.Run("Backup", Async Function(f As frmMain)
                                         Dim p = Await OpenData1(f)
                                         ' Project Management > Backup: the active table, then drop it from the database
                                         MainWindow.Answer(Of frmArchive)(Sub(d) GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(d.lnkTable, {New LinkLabelLinkClickedEventArgs(d.lnkTable.Links(0))}))
                                         MainWindow.AnswerFile(zip)
                                         MainWindow.AnswerMessage(DialogResult.OK)
                                         MainWindow.Click(f.mnuMgmtProjectBackup)
                                         ' The wait ends once the backup has dropped Data1 from
                                         ' the database.
                                         Await JobDone(f, Function() Not p.DB.TableExists("Data1"))
                                         ' Dropping the table and re-enabling the menus are
                                         ' separate steps, so the test also waits for the menus
                                         ' before it reads the zip.
                                         Await MainWindow.Until(Function() f.mnuMain.Enabled, 20)    ' the menus are back
                                         ' The zip is read here, inside the run, before the
                                         ' restore uses the same file.
                                         Using z As New ICSharpCode.SharpZipLib.Zip.ZipFile(zip)
                                             Entries = z.Cast(Of ICSharpCode.SharpZipLib.Zip.ZipEntry).Select(Function(e) e.Name).ToList
                                         End Using

                                         ' Project Management > Restore: all tables of the archive; support tables that exist are appended to
                                         MainWindow.AnswerFile(zip)
                                         MainWindow.AnswerMessage(DialogResult.OK)      ' restore all the archive's tables
                                         MainWindow.AnswerMessage(DialogResult.OK)      ' though its schema is seen as older
                                         ' Apply-to-all with Append answers every table that
                                         ' already exists at once, so the existing support tables
                                         ' are appended to rather than replaced.
                                         MainWindow.Answer(Of frmArchiveRestore)(Sub(d)
                                                                                     d.chkApplyToAll.Checked = True
                                                                                     d.btnAppend.PerformClick()
                                                                                 End Sub)
                                         MainWindow.Click(f.mnuMgmtProjectRestore)
                                         ' The restore is done when its message names the restored
                                         ' tables.
                                         Await JobDone(f, Function() MainWindow.Messages.Any(Function(m) m.Contains("have been restored")))

                                         ' Data1 comes back with its three records and ST1's DO
                                         ' value of 7.5; the final argument compares to four
                                         ' decimal places.
                                         Assert.Equal(3, p.GetRecordCount("Data1"))
                                         Assert.Equal(7.5, CDbl(p.DB.GetRecordList("SELECT Result FROM Data1 WHERE Station_ID='ST1' AND PCode='DO'")(0)(0)), 4)
                                         ' Stations holds two rows after the append, the same
                                         ' count as before the backup.
                                         Assert.Equal(2, p.GetRecordCount("Stations"))

                                         ' an archive of a Firebird database file asks for the Firebird provider (none here: the program says so), never Access
                                         File.WriteAllText(fdb, "")
                                         ' ZipFile.Create makes a new archive at the zip path,
                                         ' replacing the backup. The update adds the empty file
                                         ' under the entry name Legacy.fdb.
                                         Using z = ICSharpCode.SharpZipLib.Zip.ZipFile.Create(zip)
                                             z.BeginUpdate() : z.Add(fdb, "Legacy.fdb") : z.CommitUpdate()
                                         End Using
                                         ' The .fdb is deleted after zipping, and the same path is
                                         ' then given as the place to store the restored database
                                         ' file.
                                         File.Delete(fdb)
                                         MainWindow.AnswerFile(zip)
                                         MainWindow.AnswerMessage(DialogResult.OK)      ' a project is made for the database file
                                         MainWindow.AnswerFile(fdb)                     ' stored here
                                         MainWindow.Answer(Of frmCreateProject)(Sub(d) d.OK_Button.PerformClick())
                                         MainWindow.Click(f.mnuMgmtProjectRestore)
                                         ' The run ends once the program reports that the Firebird
                                         ' provider could not be found.
                                         Await JobDone(f, Function() MainWindow.Messages.Any(Function(m) m.Contains("(Firebird_Embedded) could not be found")))
                                     End Function)
            ' The entries are checked after the run: each backed-up table is stored as a text file
            ' named after it.
            Assert.Contains("Data1.txt", Entries)
            Assert.Contains("Stations.txt", Entries)
        Finally
            ' Both temp files are removed even if the run failed partway.
            File.Delete(zip)
            File.Delete(fdb)
        End Try
    End Sub

    ''' <summary>All records of the active table selected (Select > Use All Data).</summary>
    Private Shared Async Function SelectAll(f As frmMain) As Task
        ' The message raised by Use All Data is answered OK before the click.
        MainWindow.AnswerMessage(DialogResult.OK)
        MainWindow.Click(f.mnuSelectAll)
        ' Selection is complete once a browser shows a table of the Selected type.
        Await MainWindow.Until(Function() Application.OpenForms.OfType(Of frmBrowser).Any(Function(b) b.TableType = clsProject.enumTableTypes.Selected))
    End Function

    ''' <summary>OpenData1, then all its records selected.</summary>
    Private Shared Async Function SelectData1(f As frmMain) As Task(Of clsProject)
        ' Composes the two helpers, so each caller starts with Data1's three records both open and
        ' selected.
        Dim p = Await OpenData1(f)
        Await SelectAll(f)
        Return p
    End Function

    ''' <summary>
    ''' Save > Export > Joined Records: the selected records with the station name from the Stations table, as tab-delimited
    ''' text; grouped by the checked fields, Result is aggregated (Average) and its aggregate added.
    ''' </summary>
    <Fact>
    Public Sub ExportJoin_AddsTheCheckedSupportFieldsToEachRecord_OrGroupsByThem()
        ' One file holds the joined records and the other the grouped aggregate.
        Dim txt As String = TempFile(".txt"), grouped As String = TempFile(".txt")
        Try
            MainWindow.Run("ExpJoin", Async Function(f As frmMain)
                                          Await SelectData1(f)
                                          ReportTests.ContinueWithSelection()
                                          MainWindow.Answer(Of frmExportJoin)(Sub(d)
                                                                                  ' The first child of the Stations node is checked,
                                                                                  ' so Station_Name is appended to each exported
                                                                                  ' record.
                                                                                  d.tvFields.Nodes("Stations").Nodes(0).Checked = True     ' Station_Name
                                                                                  d.OK_Button.PerformClick()
                                                                              End Sub)
                                          MainWindow.AnswerFile(txt)
                                          MainWindow.Click(f.mnuExportJoin)
                                          ' The first join export is done once a file has been
                                          ' opened.
                                          Await JobDone(f, Function() MainWindow.Opened.Any)

                                          ReportTests.ContinueWithSelection()
                                          MainWindow.Answer(Of frmExportJoin)(Sub(d)
                                                                                  ' Under Data, only Station_ID and Result stay
                                                                                  ' checked; every other data field is cleared.
                                                                                  ' Grouping is therefore by Station_ID alone.
                                                                                  For Each n As TreeNode In d.tvFields.Nodes("Data").Nodes
                                                                                      n.Checked = n.Text = "Station_ID" OrElse n.Text = "Result"
                                                                                  Next
                                                                                  d.chkGroup.Checked = True
                                                                                  d.cboAggregate.SelectedIndex = 2      ' Average
                                                                                  d.OK_Button.PerformClick()
                                                                              End Sub)
                                          MainWindow.AnswerFile(grouped)
                                          MainWindow.Click(f.mnuExportJoin)
                                          ' The grouped export is done once two files have been
                                          ' opened, one from each export.
                                          Await JobDone(f, Function() MainWindow.Opened.Length = 2)
                                      End Function)
            Assert.Equal({txt, grouped}, MainWindow.Opened)
            Dim lines As String() = File.ReadAllLines(txt)
            Dim head As List(Of String) = lines(0).Split(vbTab).ToList
            ' The joined support field is added as the last column.
            Assert.Equal("Station_Name", head.Last)
            ' Each record's Station_ID is paired with its last column, and the pairs are sorted.
            ' ST1 has two records and ST2 one, each carrying its station's name.
            Assert.Equal({"ST1 Station 1", "ST1 Station 1", "ST2 Station 2"}, lines.Skip(1).Select(Function(l) l.Split(vbTab)).Select(Function(r) r(head.IndexOf("Station_ID")) & " " & r.Last).OrderBy(Function(x) x))
            ' The average per station is ST1 (7.5 + 21.25) / 2 = 14.375 and ST2 6 / 1 = 6. The
            ' grouped file repeats Result and adds Avg_Result beside it.
            Assert.Equal({"Station_ID Result Avg_Result", "ST1 14.375 14.375", "ST2 6 6"}, File.ReadAllLines(grouped).Select(Function(l) l.Replace(vbTab, " ")))
        Finally
            File.Delete(txt)
            File.Delete(grouped)
        End Try
    End Sub

    ''' <summary>Save > Export > Multiple Files: one file a station in a folder a PCode, of its dates (universal format) and results.</summary>
    <Fact>
    Public Sub ExportMultipleFiles_WritesOneFilePerStationInAFolderPerPCode()
        ' The folder is only named here; the Finally block deletes it only if it exists.
        Dim dir As String = TempFile("")
        Try
            MainWindow.Run("ExpMult", Async Function(f As frmMain)
                                          Await SelectData1(f)
                                          ReportTests.ContinueWithSelection()
                                          MainWindow.Answer(Of frmExportMult)(Sub(d)
                                                                                  d.txtDestFolder.Text = dir
                                                                                  d.cboFileFormat.SelectedIndex = 3     ' Comma-delimited
                                                                                  d.cboDateFormat.SelectedIndex = 1     ' Universal
                                                                                  d.OK_Button.PerformClick()
                                                                              End Sub)
                                          MainWindow.Click(f.mnuExportMultFiles)
                                          ' The run waits for the message whose text contains
                                          ' "Export Multiple", then checks that the menus are
                                          ' enabled again.
                                          Await JobDone(f, Function() MainWindow.Messages.Any(Function(m) m.Contains("Export Multiple")))
                                          Assert.True(f.mnuMain.Enabled)     ' the menus come back
                                      End Function)
            ' Paths are made relative by cutting the folder and one separator. ST2 has no TEMP
            ' record, so there are three files and no TEMP/ST2.
            Assert.Equal({"DO/ST1.csv", "DO/ST2.csv", "TEMP/ST1.csv"}, Directory.GetFiles(dir, "*", SearchOption.AllDirectories).Select(Function(x) x.Substring(dir.Length + 1)).OrderBy(Function(x) x))
            ' Each file holds only date and result lines, with no header row. The date is in
            ' universal form and the value is as stored.
            Assert.Equal({"2020-05-01 08:00:00,7.5"}, File.ReadAllLines(Path.Combine(dir, "DO", "ST1.csv")))
            Assert.Equal({"2020-05-01 08:00:00,21.25"}, File.ReadAllLines(Path.Combine(dir, "TEMP", "ST1.csv")))
        Finally
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>Save > Export > LSPC Point Source: the LSPC database is an Access file, whose OleDb provider Mono lacks: the form's own error report says so.</summary>
    <Fact>
    Public Sub ExportLSPC_RunsUpToOpeningTheAccessDatabase()
        ' A zero-byte .mdb gives the file dialog an existing file to return.
        Dim mdb As String = TempFile(".mdb")
        File.WriteAllBytes(mdb, {})
        Try
            MainWindow.Run("ExpLSPC", Async Function(f As frmMain)
                                          Await SelectData1(f)
                                          ReportTests.ContinueWithSelection()
                                          MainWindow.AnswerFile(mdb)
                                          ' frmExportLSPC is closed as soon as it opens, with no
                                          ' database loaded.
                                          MainWindow.Answer(Of frmExportLSPC)(Sub(d) d.Close())
                                          MainWindow.Click(f.mnuExportLSPC)
                                          ' The wait needs both an error report and the form to be
                                          ' gone, so the error the form raises while closing is
                                          ' collected too.
                                          Await JobDone(f, Function() MainWindow.Messages.Any(Function(m) m.StartsWith("frmError:")) AndAlso MainWindow.OpenForm(Of frmExportLSPC)() Is Nothing)
                                          ' the form, closed without its database, then reports that its grids could not be saved to it
                                          Assert.Contains("OleDb is not implemented", MainWindow.Messages.First(Function(m) m.StartsWith("frmError:")))
                                          ' Only the two expected error texts are taken out of the
                                          ' collected messages; any other error report stays.
                                          MainWindow.Messages.RemoveAll(Function(m) m.StartsWith("frmError:") AndAlso (m.Contains("OleDb is not implemented") OrElse m.Contains("Unable to update Access database table")))
                                      End Function)
        Finally
            File.Delete(mdb)
        End Try
    End Sub

    ''' <summary>
    ''' LSPC's raw crosstab of Data1's selection and a DO of 9 at ST1 in April, stair-stepped with missing months added from
    ''' March to June 2020: each station, the second as the first, has one row a month, in date order, from the start date
    ''' to the end date.
    ''' </summary>
    <Fact>
    Public Sub ExportLSPC_StairStepAddMissing_GivesEachStationEveryMonth()
        MainWindow.Run("ExpLSPCRaw", Async Function(f As frmMain)
                                         Dim p = Await OpenData1(f)
                                         ' An April DO of 9 at ST1 gives ST1 a second month of
                                         ' data. ST2 keeps only its May record.
                                         p.DB.ExecuteNonQuery("INSERT INTO Data1 (Station_ID, Date_Time, PCode, Result) VALUES ('ST1', '2020-04-01 08:00:00', 'DO', 9)")
                                         Await SelectAll(f)
                                         ' The form is built directly here, not opened through the
                                         ' menu, so no database is opened.
                                         Using d As New frmExportLSPC("LSPC.mdb", f.prog)
                                             ' The private dsLSPC DataSet is filled by reflection
                                             ' with the station, PCode and default tables the raw
                                             ' crosstab reads. Subbasins 1 and 2 go to ST1 and
                                             ' ST2, and DO is mapped as a concentration with no
                                             ' load.
                                             Dim ds = CType(GetType(frmExportLSPC).GetField("dsLSPC", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(d), DataSet)
                                             With ds.Tables.Add("WRDB_Stations")
                                                 .Columns.Add("Station_ID") : .Columns.Add("Subbasin", GetType(Integer))
                                                 .Rows.Add("ST1", 1) : .Rows.Add("ST2", 2)
                                             End With
                                             With ds.Tables.Add("WRDB_PCodes")
                                                 .Columns.Add("Parm") : .Columns.Add("PCode_Conc") : .Columns.Add("PCode_Load")
                                                 .Rows.Add("DO", "DO", DBNull.Value)
                                             End With
                                             With ds.Tables.Add("WRDB_Defaults")
                                                 ' WRDB_Defaults gets only its Parm key column and no
                                                 ' rows.
                                                 .PrimaryKey = {.Columns.Add("Parm")}
                                             End With
                                             d.chkStairstep.Checked = True : d.chkAddMissing.Checked = True
                                             d.dtStartDate.Value = #2020-03-01# : d.dtEndDate.Value = #2020-06-30#
                                             ' The private CreateCrossTabRaw is called by
                                             ' reflection and must return True.
                                             Assert.True(CBool(GetType(frmExportLSPC).GetMethod("CreateCrossTabRaw", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(d, Nothing)))
                                             ' The grid's new-row placeholder is skipped. Each
                                             ' station's rows are reduced to their month numbers
                                             ' in grid order.
                                             Dim Months = Function(Station As String) d.dgCrosstabRaw.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow AndAlso CStr(r.Cells("Station_ID").Value) = Station).Select(Function(r) CDate(r.Cells("Date_Time").Value).Month).ToArray
                                             ' Both stations get one row for each month from March
                                             ' to June, in order. ST1 has data in April and May;
                                             ' ST2 has data only in May.
                                             Assert.Equal({3, 4, 5, 6}, Months("ST1"))
                                             Assert.Equal({3, 4, 5, 6}, Months("ST2"))
                                         End Using
                                     End Function)
    End Sub

    ''' <summary>Save > Save to Table into a new Working table, then Save > Move to Table of station ST1's records: they leave the source, the others stay; a Save to Table cancelled leaves the menus usable.</summary>
    <Fact>
    Public Sub SaveToTable_CopiesTheSelection_MoveToTable_AlsoDeletesItFromTheSource()
        MainWindow.Run("SaveTbl", Async Function(f As frmMain)
                                      ' All three Data1 records are selected before the copy.
                                      Dim p = Await SelectData1(f)
                                      ReportTests.ContinueWithSelection()
                                      MainWindow.Answer(Of frmOpen)(Sub(d)
                                                                        d.txtTableName.Text = "Data2"
                                                                        d.btnOK.PerformClick()
                                                                    End Sub)
                                      MainWindow.Click(f.mnuSaveTable)
                                      ' Save to Table is done once a browser shows Data2, which
                                      ' must then hold the three copied records.
                                      Await JobDone(f, Function() Application.OpenForms.OfType(Of frmBrowser).Any(Function(b) b.TableName = "Data2"))
                                      Assert.Equal(3, p.GetRecordCount("Data2"))

                                      Application.OpenForms.OfType(Of frmBrowser).First(Function(b) b.TableName = "Data1").Activate()
                                      ' Only ST1's records are selected: two rows, DO and TEMP.
                                      Assert.True(Await f.SelectDataAsync($"SELECT Dta.* FROM {p.FullTableName("Data1")} Dta WHERE Dta.Station_ID = 'ST1'", clsApplicationSettings.enumSelectOption.SelectActiveCreate, True, Nothing, CancellationToken.None))
                                      ' Data1's browser is activated again after the selection, so
                                      ' the move acts on Data1's selected records.
                                      Application.OpenForms.OfType(Of frmBrowser).First(Function(b) b.TableName = "Data1").Activate()
                                      ReportTests.ContinueWithSelection()
                                      MainWindow.Answer(Of frmOpen)(Sub(d)
                                                                        d.txtTableName.Text = "Data3"
                                                                        d.btnOK.PerformClick()
                                                                    End Sub)
                                      MainWindow.AnswerMessage(DialogResult.OK)     ' delete them from Data1
                                      MainWindow.Click(f.mnuSaveMove)
                                      ' The move is confirmed by its message naming the 2 records
                                      ' moved from Data1 to Data3.
                                      Await JobDone(f, Function() MainWindow.Messages.Any(Function(m) m.Contains("A total of 2 records have been moved from Data1 to Data3")))
                                      Assert.Equal(2, p.GetRecordCount("Data3"))
                                      ' Only ST2's record is left in Data1.
                                      Assert.Equal({"ST2"}, p.DB.GetRecordList(p.FullTableName("Data1"), "Station_ID"))

                                      ' Save to Table cancelled (the status bar's Cancel) once the table is picked: the menus come back, the progress goes
                                      Application.OpenForms.OfType(Of frmBrowser).First(Function(b) b.TableName = "Data1").Activate()
                                      ' The selection is remade from all of Data1, now the single
                                      ' ST2 record, before the cancelled save.
                                      Assert.True(Await f.SelectDataAsync($"SELECT Dta.* FROM {p.FullTableName("Data1")} Dta", clsApplicationSettings.enumSelectOption.SelectActiveCreate, True, Nothing, CancellationToken.None))
                                      ReportTests.ContinueWithSelection()
                                      MainWindow.Answer(Of frmOpen)(Sub(d)
                                                                        d.txtTableName.Text = "Data4"
                                                                        ' All jobs are cancelled inside the table dialog,
                                                                        ' after the name is typed and before OK, so the save
                                                                        ' starts already cancelled.
                                                                        f.Cancellation.CancelAll()
                                                                        d.btnOK.PerformClick()
                                                                    End Sub)
                                      MainWindow.Click(f.mnuSaveTable)
                                      ' Data4 is still created. The test then waits for the menus
                                      ' to come back and the progress bar to be hidden.
                                      Await JobDone(f, Function() p.DB.TableExists("Data4"))
                                      Await MainWindow.Until(Function() f.mnuMain.Enabled AndAlso Not f.StatusProgress.Visible, 10)
                                  End Function)
    End Sub

    ''' <summary>Save > Save to Project: the selected records, with the stations and PCodes they use, copied to a new Working table of another project of the workspace.</summary>
    <Fact>
    Public Sub SaveToProject_CopiesTheSelectionAndItsSupportRecordsToTheOtherProject()
        MainWindow.Run("SaveProj", Async Function(f As frmMain)
                                       Dim p = Await SelectData1(f)
                                       ' ST3 is used by no Data1 record, so it must not reach the
                                       ' other project.
                                       p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('ST3', 'Station 3')")    ' used by no record
                                       ProjectTests.NewWorkspaceProject("Dest", modSettings.ApplicationSettings.WorkspacePath)
                                       ReportTests.ContinueWithSelection()
                                       MainWindow.Answer(Of frmProject)(Sub(d)
                                                                            ' Dest must appear in the project list exactly once;
                                                                            ' Single throws otherwise.
                                                                            d.lvwProjects.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Dest").Selected = True
                                                                            d.btnOpen.PerformClick()
                                                                        End Sub)
                                       ' The flag is set after OK is clicked in the table dialog.
                                       ' The wait then requires both that the dialog was answered
                                       ' and that the job has ended.
                                       Dim Picked As Boolean = False
                                       MainWindow.Answer(Of frmOpen)(Sub(d)
                                                                         d.txtTableName.Text = "Copied"
                                                                         d.btnOK.PerformClick()
                                                                         Picked = True
                                                                     End Sub)
                                       MainWindow.Click(f.mnuSaveProject)
                                       Await JobDone(f, Function() Picked)
                                   End Function)
        ' Dest is opened as its own project after the run, to read what was copied.
        Using p As New clsProject("Dest", False)
            Assert.Equal(3, p.GetRecordCount("Copied"))
            ' Only the stations the copied records use, ST1 and ST2, are copied.
            Assert.Equal({"ST1", "ST2"}, p.DB.GetRecordList(p.FullTableName(clsProject.enumTableTypes.Stations), "Station_ID").OrderBy(Function(x) x))
            Assert.Equal(2, p.GetRecordCount("PCodes"))
        End Using
    End Sub

    ''' <summary>Opens the saved-item menu mnu (its items are listed as it opens) and gives its item ItemName.</summary>
    Private Shared Function SavedItem(f As frmMain, mnu As ToolStripMenuItem, ItemName As String) As ToolStripItem
        ' The private DropDownOpening handler fills the menu's items, and it is called by
        ' reflection because the items are listed only when the menu opens.
        GetType(frmMain).GetMethod("mnuSaved_DropDownOpening", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {mnu, EventArgs.Empty})
        ' The item text is matched case-insensitively. Single throws if none or more than one item
        ' matches.
        Return mnu.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text.Equals(ItemName, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>The next list of saved items (to edit or delete) is answered with the item that starts with ItemName.</summary>
    Private Shared Sub AnswerSavedItem(ItemName As String)
        MainWindow.Answer(Of WRDB.Controls.frmSelect)(Sub(d)
                                                          Dim lst = DirectCast(d.Controls.Find("lstItems", True)(0), ListBox)
                                                          ' ListBox.FindString returns the first item that
                                                          ' starts with the text, ignoring case, so "Demoview"
                                                          ' finds "DemoView".
                                                          lst.SelectedIndex = lst.FindString(ItemName)
                                                          ' OK is pressed even when FindString returns -1,
                                                          ' which leaves no item selected.
                                                          DirectCast(d.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                                      End Sub)
    End Sub

    ''' <summary>
    ''' Save > Export > Saved Exports: Create (a name and a query of the selected data with a {prompt}), run from its menu
    ''' item (the prompt answered, its records exported), Edit (opened in Notepad), Delete; Create with AI writes one.
    ''' </summary>
    <Fact>
    Public Sub SavedExport_CreateRunEditDelete_AndCreateWithAI()
        Dim txt As String = TempFile(".txt")
        Try
            ' RunOnData1 runs the test on its own Data1, whose B1 station has a DO of 7.1 and a
            ' TEMP of 12.5.
            AIMenuTests.RunOnData1("ExpSaved", clsAIAssistant.enumProvider.OpenAI_ChatGPT,
                Async Function(f As frmMain)
                    Await SelectAll(f)
                    Dim p = modWRDB.Project
                    ' The saved export is written as Station results.exp in the project's private
                    ' folder for exports.
                    Dim Folder As String = p.PrivateDir(clsAIAssistant.enumAIType.Export), Saved As String = Path.Combine(Folder, "Station results.exp")
                    MainWindow.Answer(Of frmSQLReport)(Sub(d)
                                                           ' The one single-line text box takes the name and
                                                           ' the one multiline box takes the query. Doubled
                                                           ' braces in the interpolated string give the literal
                                                           ' {Station} prompt.
                                                           d.Controls.OfType(Of TextBox).Single(Function(b) Not b.Multiline).Text = "Station results"
                                                           d.Controls.OfType(Of TextBox).Single(Function(b) b.Multiline).Text = $"SELECT Station_ID, PCode, Result FROM {p.FullTableName(clsProject.enumTableTypes.Selected)} WHERE Station_ID = '{{Station}}'"
                                                           d.btnSave.PerformClick()
                                                       End Sub)
                    MainWindow.Click(f.mnuExportCreate)
                    ' Creation is done once the .exp file exists.
                    Await MainWindow.Until(Function() File.Exists(Saved))

                    ReportTests.ContinueWithSelection()
                    MainWindow.AnswerFile(txt, 1)
                    ' Running the saved item asks for the {Station} prompt; the answer B1 replaces
                    ' it in the query.
                    MainWindow.AnswerInputBox("Saved Query Prompt", "B1")
                    MainWindow.Click(SavedItem(f, f.mnuExportSaved, "Station results"))
                    Await JobDone(f, Function() File.Exists(txt))
                    ' The header is skipped, quotes are trimmed, and the lines are sorted. B1's
                    ' two records are expected with their PCodes and results.
                    Assert.Equal({"B1 DO 7.1", "B1 TEMP 12.5"}, File.ReadAllLines(txt).Skip(1).Select(Function(l) String.Join(" ", l.Split(vbTab).Select(Function(v) v.Trim("""")))).OrderBy(Function(l) l))

                    AnswerSavedItem("Station results")
                    MainWindow.Click(f.mnuExportEdit)
                    ' Edit is done once the saved file has been opened.
                    Await MainWindow.Until(Function() MainWindow.Opened.Contains(Saved))
                    ' A .csv file with the same base name is written beside the saved export.
                    ' Delete must leave it in place.
                    File.WriteAllText(Path.ChangeExtension(Saved, "csv"), "B1")    ' a file of the same name beside it stays
                    AnswerSavedItem("Station results")
                    MainWindow.Click(f.mnuExportDelete)
                    ' Delete is done once the .exp file is gone.
                    Await MainWindow.Until(Function() Not File.Exists(Saved))
                    Assert.True(File.Exists(Path.ChangeExtension(Saved, "csv")))

                    MainWindow.AnswerInputBox("Create Saved Export", "B2 export")
                    ' The assistant is given the instructions, and Status completes with its reply
                    ' text.
                    Dim Status = AIMenuTests.AnswerAssistant("Select the Station_ID, PCode and Result of records with a Station_ID of B2")
                    MainWindow.Click(f.mnuExportAI)
                    Assert.Equal("Requested file created: B2 export.exp.", Await Status)
                    ' The file the assistant wrote holds the WHERE clause for B2.
                    Assert.Contains("WHERE Station_ID = 'B2'", File.ReadAllText(Path.Combine(Folder, "B2 export.exp")))
                End Function)
        Finally
            File.Delete(txt)
        End Try
    End Sub

    ''' <summary>
    ''' Graphs > Saved Graphs and Maps > Saved Maps: Create writes the Python template (opened in Notepad), which runs on the
    ''' selected data through the machine's Python and writes its table; Edit opens it again, Delete removes it.
    ''' </summary>
    <Fact>
    Public Sub SavedPythonGraphAndMap_CreatedFromTheTemplate_RunEditedAndDeleted()
        MainWindow.RunWithSystemPython("PySaved", Async Function(f As frmMain)
                                      Dim p = Await SelectData1(f)
                                      ' The same create, run, edit and delete sequence runs once
                                      ' for Python graphs and once for Python maps. The tuple
                                      ' carries each kind's menus, folder type and input-box
                                      ' title.
                                      For Each kind In {(Saved:=f.mnuGraphSaved, Create:=f.mnuGraphCreate, Edit:=f.mnuGraphEdit, Delete:=f.mnuGraphDelete, Type:=clsAIAssistant.enumAIType.PythonGraph, Title:="Create Saved Python Graph"),
                                                        (Saved:=f.mnuSavedMaps, Create:=f.mnuMapCreate, Edit:=f.mnuMapEdit, Delete:=f.mnuMapDelete, Type:=clsAIAssistant.enumAIType.PythonMap, Title:="Create Saved Python Map")}
                                          ' The script's output is looked for as a .txt file
                                          ' beside the script, with the same name.
                                          Dim Script As String = Path.Combine(p.PrivateDir(kind.Type), "Station table.py"), Output As String = Path.ChangeExtension(Script, "txt")
                                          ReportTests.ContinueWithSelection()
                                          MainWindow.AnswerInputBox(kind.Title, "Station table")
                                          MainWindow.Click(kind.Create)
                                          ' Create is done once the new script has been opened.
                                          Await MainWindow.Until(Function() MainWindow.Opened.Contains(Script))

                                          ReportTests.ContinueWithSelection()
                                          MainWindow.Click(SavedItem(f, kind.Saved, "Station table"))
                                          ' The saved item has run once its output file has been
                                          ' opened. ST1's TEMP value of 21.25 must appear in that
                                          ' output.
                                          Await JobDone(f, Function() MainWindow.Opened.Contains(Output))
                                          Assert.Matches("ST1\s.*\s21\.25\b", File.ReadAllText(Output))

                                          AnswerSavedItem("Station table")
                                          MainWindow.Click(kind.Edit)
                                          ' Edit opens the same script a second time, so the test
                                          ' waits for two openings of it.
                                          Await MainWindow.Until(Function() MainWindow.Opened.Count(Function(o) o = Script) = 2)
                                          AnswerSavedItem("Station table")
                                          MainWindow.Click(kind.Delete)
                                          ' Delete removes both the script and its output file.
                                          Await MainWindow.Until(Function() Not File.Exists(Script) AndAlso Not File.Exists(Output))
                                      Next
                                  End Function)
    End Sub

    ''' <summary>
    ''' Save > Saved Views: Edit (the view's definition, changed in Notepad, makes the view again; one with an error is
    ''' warned of and the view kept), Delete (drops it); AI
    ''' writes a view's SELECT from the instructions and saves it as a view.
    ''' </summary>
    <Fact>
    Public Sub SavedView_EditRemakesIt_DeleteDropsIt_AndCreateWithAI()
        Try
            AIMenuTests.RunOnData1("ViewSaved", clsAIAssistant.enumProvider.OpenAI_ChatGPT,
                Async Function(f As frmMain)
                    Dim p = modWRDB.Project
                    ' The Criteria table is created here because it is not part of RunOnData1's
                    ' tables.
                    Assert.True(p.CreateTable(clsProject.enumTableTypes.Criteria))    ' the view reads the criteria
                    Await SelectAll(f)
                    Application.OpenForms.OfType(Of frmBrowser).First(Function(b) b.TableName = "Data1").Activate()
                    ' SQLite's LIKE ignores case for ASCII letters, so the view is found whatever
                    ' case its stored name has.
                    Dim Definition = Function(ViewName As String) CStr(TestNull(p.DB.ExecuteScalar($"SELECT sql FROM sqlite_master WHERE type = 'view' AND name LIKE '{clsProject.DataPrefix}{ViewName}'"), ""))
                    MainWindow.AnswerInputBox("Create Saved View", "DemoView")
                    MainWindow.AnswerInputBox("Save View", "All records of Data1")
                    MainWindow.Click(f.mnuViewCreate)
                    ' The view exists once its stored SQL contains the description given as the
                    ' view's comment.
                    Await MainWindow.Until(Function() Definition("DemoView").Contains("All records of Data1"))

                    ' The edit expression is given in substitution form and replaces the
                    ' description text in the view's definition.
                    Environment.SetEnvironmentVariable("WRDBTEST_EDIT", "s/All records of Data1/Edited view/")
                    AnswerSavedItem("Demoview")
                    MainWindow.Click(f.mnuViewEdit)
                    Await MainWindow.Until(Function() Definition("DemoView").Contains("Edited view"))
                    ' The second edit appends " garbage" at the end, making the definition
                    ' invalid. The warning about the failed view is answered Cancel.
                    Environment.SetEnvironmentVariable("WRDBTEST_EDIT", "s/$/ garbage/")    ' a syntax error, the warning answered Cancel: the view is kept
                    AnswerSavedItem("Demoview")
                    MainWindow.AnswerMessage(DialogResult.Cancel)
                    MainWindow.Click(f.mnuViewEdit)
                    Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("create the edited view")))
                    ' After the failed edit, the earlier edited definition is still stored.
                    Assert.Contains("Edited view", Definition("DemoView"))
                    AnswerSavedItem("Demoview")
                    MainWindow.Click(f.mnuViewDelete)
                    ' Delete is done once no stored SQL is found for the view.
                    Await MainWindow.Until(Function() Definition("DemoView") = "")
                    MainWindow.AnswerInputBox("Create Saved View", "Lab_Data_View")    ' a name with "Data_" after the prefix is listed, and dropped, by its whole name
                    MainWindow.AnswerInputBox("Save View", "")
                    MainWindow.Click(f.mnuViewCreate)
                    Await MainWindow.Until(Function() Definition("Lab_Data_View") <> "")
                    AnswerSavedItem("Lab_Data_View")
                    MainWindow.Click(f.mnuViewDelete)
                    ' This deletion is given a longer wait limit than the default.
                    Await MainWindow.Until(Function() Definition("Lab_Data_View") = "", 10)

                    MainWindow.AnswerInputBox("Create Saved View", "B1View")
                    Dim Status = AIMenuTests.AnswerAssistant("Select all records with a Station_ID of B1")
                    MainWindow.Click(f.mnuViewAI)
                    ' The assistant's SQL is saved as B1View.sql, and the test waits until it has
                    ' been made into a view.
                    Assert.Equal("Requested file created: B1View.sql.", Await Status)
                    Await MainWindow.Until(Function() Definition("B1View") <> "")
                    ' The view returns RunOnData1's two B1 records. AddBrackets wraps the prefixed
                    ' view name for the query.
                    Assert.Equal(2, CInt(p.DB.ExecuteScalar($"SELECT COUNT(*) FROM {p.DB.AddBrackets(clsProject.DataPrefix & "B1View")}")))
                End Function)
        Finally
            ' The edit expression is cleared even after a failure, so later tests do not apply it.
            Environment.SetEnvironmentVariable("WRDBTEST_EDIT", Nothing)
        End Try
    End Sub

End Class
