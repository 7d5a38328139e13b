' Exercises the WRDB.Data layer against scratch files: SQLite projects and providers, INI files,
' the SQL parser, blob time series, Paradox tables, the text, binary and BMD readers, and stored
' application settings. Tests that touch disk get a uniquely named path from TempFile and remove
' what they made in a Finally block, so a failed assertion does not leave files behind. Two tests
' change state outside their files, the thread culture and the stored GIS output option, and put
' it back in Finally. The tests share no data on disk.
Imports System.IO
Imports Xunit
Imports WRDB.Data

Public Class DataTests

    ''' <summary>
    ''' Appends a fresh GUID in "N" format (32 hex digits, no dashes) so repeated or parallel runs
    ''' get distinct names. Only the path is built; nothing is created on disk.
    ''' </summary>
    Private Shared Function TempFile(Extension As String) As String
        Return Path.Combine(Path.GetTempPath, $"wrdbtest_{Guid.NewGuid:N}{Extension}")
    End Function

    ''' <summary>
    ''' One long scenario on a single SQLite project, where later steps depend on rows and tables
    ''' made earlier. It round-trips records through both insert paths, counts values held in series
    ''' blobs and fills validation and lookup picklists. It then switches to the WRDB 6 schema to
    ''' check RecID assignment.
    ''' </summary>
    <Fact>
    Public Sub SQLiteProject_WorkingTableRoundTripsARecord()
        Dim fn As String = TempFile(".sdb")
        Try
            Using Project As New clsProject
                Assert.True(Project.CreateTempProject(clsDB.enumDBType.SQLite, fn))
                Project.SchemaVersion = clsProject.enumSchemaVersion.WRDB_8
                Assert.True(Project.DB.CreateDatabase(""))
                Assert.True(Project.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
                Assert.True(Project.DB.TableExists("Data1"))

                Dim tbl As New clsWRDBTable(Project, "Data1")
                Assert.True(tbl.InsertRecord(New clsDataRecord("ST1", New Date(2020, 1, 2, 10, 30, 0), "DO", 5.5F)))
                Assert.True(tbl.InsertRecordFast(New clsDataRecord("ST2", New Date(2020, 1, 3, 11, 0, 0), "TEMP", 7.5F)))
                ' Commits both inserts before they are read back by the two selects.
                tbl.EndTransaction(clsWRDBTable.enumEndTransaction.Commit)
                ' The filter names the table by the alias Dta, so it has to match the alias
                ' SelectRecords uses in its query.
                Dim recs As List(Of clsDataRecord) = tbl.SelectRecords("Dta.Station_ID='ST1'")
                Dim fast As List(Of clsDataRecord) = tbl.SelectRecords("Dta.Station_ID='ST2'")
                tbl.Close()

                Assert.Single(recs)
                Assert.Equal("DO", CStr(recs(0).PCode))
                ' The record holds a Single (5.5F) that is read back as Double, so the comparison
                ' allows a tolerance of 3 decimal places.
                Assert.Equal(5.5, CDbl(recs(0).Result), 3)
                Assert.Equal(New Date(2020, 1, 2, 10, 30, 0), CDate(recs(0).DateTime))
                'the fast insert puts each value in its own column
                Assert.Single(fast)
                Assert.Equal("TEMP", CStr(fast(0).PCode))
                Assert.Equal(7.5, CDbl(fast(0).Result), 3)
                Assert.Equal(New Date(2020, 1, 3, 11, 0, 0), CDate(fast(0).DateTime))
                'stored series values count for each blob type: 2 time-offset values (8 bytes each) and 1 dated one (12 bytes)
                Project.DB.ExecuteNonQuery("INSERT INTO Data1 (Station_ID, Date_Time, PCode, Blob_Type, Blob) VALUES ('ST3', '2020-01-04', 'DO', 'TMSER', zeroblob(16)), ('ST3', '2020-01-05', 'DO', 'DTSER', zeroblob(12))")
                ' The expected 3 is 16/8 + 12/12 from the two ST3 blob rows. The ST1 and ST2 rows
                ' have no blob and add nothing to this count.
                Assert.Equal(3, Project.GetRecordCountTSAsync("Data1").Result)
                'the validation picklist fills a list passed in
                Assert.True(Project.CreateTable(clsProject.enumTableTypes.Validation))
                Dim Items As New List(Of String)
                ' The Validation table was just created and holds no rows, so the list ends up
                ' with only the "All" item passed in.
                Assert.True(Project.FillPickListValidationAsync(Items, "SCODE", "All").Result)
                Assert.Equal({"All"}, Items)
                'a default key that is in the list selects its item
                Project.DB.ExecuteNonQuery("INSERT INTO Validation (Field_Name, Valid_Value, Description) VALUES ('SCODE', 'S1', 'Surface')")
                Using cbo As New Windows.Forms.ComboBox
                    ' The default key S1 matches the one inserted row, so the combo text shows the
                    ' key and description joined by non-breaking spaces around the dash.
                    Assert.True(Project.FillPickListValidationAsync(cbo, "SCODE", "", "S1").Result)
                    Assert.Equal(1, cbo.Items.Count)
                    Assert.Equal("S1" & NBSP & "-" & NBSP & "Surface", cbo.Text)
                End Using
                'a second fill from the same data table (its kept list) selects the default key's item
                Assert.True(Project.CreateTable(clsProject.enumTableTypes.PCodes))
                Using cbo As New Windows.Forms.ComboBox
                    ' Items come from the distinct PCodes in Data1 (DO and TEMP). The count is
                    ' still 2 after the second call, so the kept list is not added twice.
                    Assert.True(Project.FillPickListAsync(cbo, "Data1", "PCodes", "PCode", "Anal_Name", "", "TEMP").Result)
                    Assert.True(Project.FillPickListAsync(cbo, "Data1", "PCodes", "PCode", "Anal_Name", "", "TEMP").Result)
                    Assert.Equal(2, cbo.Items.Count)
                    ' The new PCodes table gives no name for TEMP, so the selected item carries
                    ' "(Not Found)" as its description.
                    Assert.Equal("TEMP" & NBSP & "-" & NBSP & "(Not Found)", cbo.Text)
                End Using
                'on a WRDB 6 table records without a RecID get the ones after the highest stored
                Project.SchemaVersion = clsProject.enumSchemaVersion.WRDB_6
                tbl = New clsWRDBTable(Project, "Data1")
                Assert.True(tbl.InsertRecord(New clsDataRecord("ST4", New Date(2020, 1, 6), "DO", 1)))
                Assert.True(tbl.InsertRecord(New clsDataRecord("ST4", New Date(2020, 1, 7), "DO", 2)))
                tbl.EndTransaction(clsWRDBTable.enumEndTransaction.Commit)
                ' Data1 already holds four rows (ST1, ST2 and two ST3 rows), so the highest stored
                ' RecID is 4 and the two new rows get 5 and 6.
                Assert.Equal({5, 6}, Project.DB.GetRecordList("SELECT RecID FROM Data1 WHERE Station_ID='ST4' ORDER BY RecID").Select(Function(r) CInt(r(0))))
                tbl.Close()
            End Using
        Finally
            ' Runs in Finally, so the project file is removed even when an assertion above fails.
            GraphJobTests.DeleteProject(fn)
        End Try
    End Sub

    ''' <summary>
    ''' Bad SQL makes ExecuteNonQuery return the CantCreateTable code rather than throw, and the
    ''' exception is kept in LastException for the caller to inspect.
    ''' </summary>
    <Fact>
    Public Sub ExecuteNonQuery_ReturnsMinus2AndKeepsTheExceptionOnBadSql()
        Dim fn As String = TempFile(".sdb")
        Try
            Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.SQLite, fn)
            Assert.Equal(CInt(clsDB.enumExecuteErrors.CantCreateTable), db.ExecuteNonQuery("CREATE TABLEX Broken (A INT)"))
            Assert.NotNull(db.LastException)
        Finally
            GraphJobTests.DeleteProject(fn)
        End Try
    End Sub

    <Fact>
    Public Sub ImportTable_AppendUpdatesTheRowWhenTheFileListsTheKeysInAnotherOrder()
        Dim fn As String = TempFile(".sdb")
        Dim txt As String = TempFile(".txt")
        Try
            Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.SQLite, fn)
            ' -2 is the failure return checked in the test above, so these setup statements are
            ' asserted to have succeeded.
            Assert.NotEqual(-2, db.ExecuteNonQuery("CREATE TABLE Keys1 (Station_ID VARCHAR(20) NOT NULL, PCode VARCHAR(20) NOT NULL, Result FLOAT)"))
            Assert.NotEqual(-2, db.ExecuteNonQuery("CREATE UNIQUE INDEX Keys1_Key ON Keys1 (Station_ID, PCode)"))
            Assert.NotEqual(-2, db.ExecuteNonQuery("INSERT INTO Keys1 (Station_ID, PCode, Result) VALUES ('ST1', 'DO', 5)"))
            ' The template mirrors the table: two non-null 20-character key columns whose primary
            ' key matches the unique index. The text file lists PCode before Station_ID.
            Dim dtTemplate As New DataTable("Keys1")
            For Each col As String In {"Station_ID", "PCode"}
                dtTemplate.Columns.Add(col, GetType(String)).MaxLength = 20
                dtTemplate.Columns(col).AllowDBNull = False
            Next
            dtTemplate.Columns.Add("Result", GetType(Double))
            dtTemplate.PrimaryKey = {dtTemplate.Columns("Station_ID"), dtTemplate.Columns("PCode")}
            File.WriteAllLines(txt, {"PCode" & vbTab & "Station_ID" & vbTab & "Result", "DO" & vbTab & "ST1" & vbTab & "7"})

            ' True asks for an append. The file's row shares the key (ST1, DO) with the stored
            ' row, so that row's Result changes from 5 to 7 and no second row is added.
            Assert.True(db.ImportTableAsync("Keys1", txt, dtTemplate, True).Result)

            Dim rows = db.GetRecordList("SELECT Station_ID, PCode, Result FROM Keys1")
            Assert.Single(rows)
            Assert.Equal(7.0, CDbl(rows(0)(2)))
            'so does the import without Async (a table rebuild's), and a new key is added
            MainWindow.DesktopOpener()      ' (a line in error opens the errors file)
            File.WriteAllLines(txt, {"PCode" & vbTab & "Station_ID" & vbTab & "Result", "DO" & vbTab & "ST1" & vbTab & "8", "DO" & vbTab & "ST2" & vbTab & "9"})
            ' The synchronous import also matches by key: ST1 changes to 8 and ST2 is inserted
            ' with 9, so ordering by Station_ID gives {8, 9}.
            Assert.True(db.ImportTable("Keys1", txt, dtTemplate, True))
            Assert.Equal({8.0, 9.0}, db.GetRecordList("SELECT Result FROM Keys1 ORDER BY Station_ID").Select(Function(r) CDbl(r(0))))
        Finally
            File.Delete(txt)
            GraphJobTests.DeleteProject(fn)
        End Try
    End Sub

    ''' <summary>
    ''' Under a culture that uses "." for both the date and the time separator, SQLDateTime still
    ''' writes dashes and colons, so the SQL literal does not depend on the thread culture.
    ''' </summary>
    <Fact>
    Public Sub SQLDateTime_KeepsItsSeparatorsUnderACultureWithOtherSeparators()
        Dim fn As String = TempFile(".sdb")
        ' CurrentCulture belongs to the thread and the test runner may reuse that thread, so the
        ' prior culture is restored in Finally.
        Dim before As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' A CultureInfo made with New has a writable DateTimeFormat. The cached instance from
            ' CultureInfo.GetCultureInfo is read-only and would throw when the separators are set.
            Dim culture As New Globalization.CultureInfo("en-US")
            culture.DateTimeFormat.DateSeparator = "."
            culture.DateTimeFormat.TimeSeparator = "."
            Threading.Thread.CurrentThread.CurrentCulture = culture
            Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.SQLite, fn)
            Assert.Equal("'2020-01-02 03:04:05'", db.SQLDateTime(New Date(2020, 1, 2, 3, 4, 5)))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = before
            GraphJobTests.DeleteProject(fn)
        End Try
    End Sub

    ''' <summary>
    ''' Section and key names match without regard to case: the lower-case write replaces the
    ''' Project A value and keeps the section's first spelling. Sort puts A before B although B was
    ''' written first.
    ''' </summary>
    <Fact>
    Public Sub IniFile_WritesAndReadsBackSectionsAndKeys()
        Dim fn As String = TempFile(".ini")
        Try
            Dim ini As New clsIniFile(fn, True)
            ini.SetKeyText("Project B", "DataSource", "c:\data\b.sdb", "alwayscreate")
            ini.SetKeyText("Project A", "Description", "First = one", "alwayscreate")
            ini.SetKeyText("project a", "description", "Changed = two", "alwayscreate")
            ini.Sort()
            ini.Save("")

            Dim ini2 As New clsIniFile(fn)
            Assert.Equal({"Project A", "Project B"}, ini2.GetSectionNames.Cast(Of String).ToArray)
            ' The lookup by "PROJECT A" also ignores case, and a value containing " = " comes back
            ' intact after saving and reloading.
            Assert.Equal("Changed = two", ini2.GetKeyText("PROJECT A", "Description"))
            Assert.Equal("none", ini2.GetKeyText("Project A", "Missing", "none"))
            Assert.True(ini2.RenameSection("Project B", "Project C"))
            ' Fails because a section named Project A already exists. A missing key reads back as
            ' the default passed in, and deleting the same key twice returns False the second
            ' time.
            Assert.False(ini2.RenameSection("Project C", "Project A"))
            Assert.True(ini2.DeleteKey("Project C", "DataSource"))
            Assert.False(ini2.DeleteKey("Project C", "DataSource"))
            Assert.True(ini2.DeleteSection("Project A"))
            Assert.Equal({"Project C"}, ini2.GetSectionNames.Cast(Of String).ToArray)
        Finally
            File.Delete(fn)
        End Try
    End Sub

    <Fact>
    Public Sub SQLParser_SplitsASelectIntoItsClauses()
        ' Each clause is split out without its keyword. Where is read through CStr.
        Dim p As New clsSQLParser("SELECT Station_ID, AVG(Result) FROM Data1 WHERE PCode = 'DO' GROUP BY Station_ID HAVING COUNT(*) > 2 ORDER BY Station_ID")
        Assert.True(p.ParseSelect())
        Assert.Equal("Station_ID, AVG(Result)", p.Fields)
        Assert.Equal("Data1", p.From)
        Assert.Equal("PCode = 'DO'", CStr(p.Where))
        Assert.Equal("Station_ID", p.GroupBy)
        Assert.Equal("COUNT(*) > 2", p.Having)
        Assert.Equal("Station_ID", p.OrderBy)
        Assert.Equal(clsSQLParser.enumQueryType.Select, p.QueryType)
    End Sub

    <Fact>
    Public Sub SQLParser_ReadsLfQueriesWithACommentAndASubquery()
        ' Lines break on LF only. The "--" comment line is left out of Fields, and the subquery's
        ' own FROM and WHERE do not end the outer WHERE clause.
        Dim p As New clsSQLParser("SELECT Station_ID" & vbLf & "-- only DO" & vbLf & "FROM Data1" & vbLf & "WHERE PCode IN (SELECT PCode FROM PCodes WHERE Units = 'mg/L')" & vbLf & "ORDER BY Station_ID")
        Assert.True(p.ParseSelect())
        Assert.Equal("Station_ID", p.Fields)
        Assert.Equal("Data1", p.From)
        Assert.Equal("PCode IN (SELECT PCode FROM PCodes WHERE Units = 'mg/L')", CStr(p.Where))
        Assert.Equal("Station_ID", p.OrderBy)
    End Sub

    <Fact>
    Public Sub LoadBlob_AValueSeriesWithAnIrregularStepIsReadAsOffsets()
        ' Samples fall at hours 0, 1, 3 and 4. The two-hour gap breaks the regular step, and the
        ' test name has such a series read as offsets.
        Dim fn As String = TempFile(".tsf"), t0 As New Date(2020, 1, 1)
        Try
            File.WriteAllText(fn, String.Join(vbCrLf, "Date_Time" & vbTab & "Result", "2020-01-01 00:00:00" & vbTab & "1", "2020-01-01 01:00:00" & vbTab & "2",
                                              "2020-01-01 03:00:00" & vbTab & "3", "2020-01-01 04:00:00" & vbTab & "4", ""))
            Dim n As Integer
            ' LoadBlob reads the file as a value series based at t0 and returns the value count
            ' through n. The bytes are then decoded as a time-offset blob, which turns the offsets
            ' back into the original times.
            Dim ts = clsBlob.GetBlobTimeSeries(clsBlob.enumBlobType.TimeSeriesOffset, clsBlob.LoadBlob(clsBlob.enumBlobType.ValueSeries, fn, t0, n), t0)
            Assert.Equal(4, n)
            Assert.Equal({t0, t0.AddHours(1), t0.AddHours(3), t0.AddHours(4)}, ts.Select(Function(r) r.Item1))
            Assert.Equal({1.0F, 2.0F, 3.0F, 4.0F}, ts.Select(Function(r) r.Item2))
        Finally
            File.Delete(fn)
        End Try
    End Sub

    <Fact>
    Public Sub Paradox_ImportedRecordsReadBack()
        Dim fn As String = TempFile(".db"), txt As String = TempFile(".txt"), outFile As String = ""
        Try
            Dim dt As New DataTable
            dt.Columns.Add(New DataColumn("Station_ID", GetType(String)) With {.MaxLength = 10})
            dt.Columns.Add("Result", GetType(Double))
            ' a short integer, a GUID and a text column of unset length get fields too
            dt.Columns.Add("N", GetType(Short)) : dt.Columns.Add("ID", GetType(Guid)) : dt.Columns.Add("Note", GetType(String))
            Assert.True(clsDBParadox.CreateParadoxFile(fn, dt))
            Dim hdr As Byte() = File.ReadAllBytes(fn)
            Assert.Equal(5, CInt(hdr(&H21)))                                ' the field count sits at 0x21
            Assert.Equal(CInt(modParadox.enumFieldType.pxfAlpha), CInt(hdr(120)))  ' the field list starts at fldInfoPtr (120)
            Dim g As String = Guid.NewGuid.ToString
            ' Negative numbers, a short integer and a GUID go through import and export as text.
            File.WriteAllLines(txt, {"Station_ID" & vbTab & "Result" & vbTab & "N" & vbTab & "ID" & vbTab & "Note", "ST1" & vbTab & "5.5" & vbTab & "3" & vbTab & g & vbTab & "a", "ST2" & vbTab & "-2.25" & vbTab & "-4" & vbTab & g & vbTab & "b"})
            Dim n As Integer
            Assert.True(clsDBParadox.ImportFromText(fn, txt, n))
            Assert.Equal(2, n)
            Assert.Equal(2, modParadox.NumRecords(fn))
            ' outFile starts empty and the export fills in the path it wrote. That path is read
            ' back below and deleted in Finally only when set.
            Assert.True(clsDBParadox.ExportToText(fn, outFile))
            ' The exported header has the field names in upper case, while the values come back
            ' exactly as imported.
            Assert.Equal({"STATION_ID" & vbTab & "RESULT" & vbTab & "N" & vbTab & "ID" & vbTab & "NOTE", "ST1" & vbTab & "5.5" & vbTab & "3" & vbTab & g & vbTab & "a", "ST2" & vbTab & "-2.25" & vbTab & "-4" & vbTab & g & vbTab & "b"}, File.ReadAllLines(outFile))
        Finally
            File.Delete(fn) : File.Delete(txt)
            If outFile <> "" Then File.Delete(outFile)
        End Try
    End Sub

    <Fact>
    Public Sub Instantiate_ReadsATabDelimitedDataFile()
        Dim fn As String = TempFile(".txt")
        Try
            File.WriteAllLines(fn, {"Station_ID" & vbTab & "Date_Time" & vbTab & "PCode" & vbTab & "Result",
                                    "ST1" & vbTab & "2020-01-01 10:00" & vbTab & "DO" & vbTab & "5",
                                    "ST2" & vbTab & "2020-01-02 10:00" & vbTab & "DO" & vbTab & "7",
                                    "ST1" & vbTab & "2020-01-03 10:00" & vbTab & "TEMP" & vbTab & "20"})
            ' Instantiate picks the reader from the file, here the text reader.
            Using ds As clsData = clsData.Instantiate(fn)
                Assert.IsType(Of clsDataText)(ds)
                Assert.Equal(clsData.enumDataType.Text, ds.DataType)
                Assert.Equal(New List(Of String) From {"ST1", "ST2"}, ds.StationIDs)
                Assert.Equal(New List(Of String) From {"DO", "TEMP"}, ds.PCodes)
                Assert.True(ds.Read())
                Assert.Equal("ST1", ds.Items("Station_ID"))
                ' The upper-case "RESULT" finds the Result column, and Items takes either a field
                ' name or an index.
                Assert.Equal("5", ds.Items(ds.FieldIndex("RESULT")))
                ' Max of DO in 2020 gives 5 for ST1, since its TEMP row has another PCode, and 7
                ' for ST2. ST9 has no records and gets -1.
                Dim res = ds.GetResults(New List(Of String) From {"ST1", "ST2", "ST9"}, clsData.enumLinkageType.StationID, "DO",
                                        New Date(2020, 1, 1), New Date(2020, 12, 31), clsData.enumAggregateFunction.Max, Nothing)
                Assert.Equal(5.0F, res("ST1"))
                Assert.Equal(7.0F, res("ST2"))
                Assert.Equal(-1.0F, res("ST9"))
            End Using
            ' MaxDate is the last record's date, also with one record, and in a file read without the CSV reader (EFDC output)
            File.WriteAllLines(fn, {"Station_ID" & vbTab & "Date_Time", "ST1" & vbTab & "2020-01-05 10:00"})
            ' The file read without the CSV reader gives a MaxDate of 2000-01-22 12:00, which is
            ' 21.5 days after 2000-01-01, taken from the last row's Day value.
            File.WriteAllLines(fn & ".out", {"I J K Day Hour DO", "1 2 3 20.5 7.2", "1 2 3 21.5 7.4"})
            Using ds As clsData = clsData.Instantiate(fn), ds2 As clsData = clsData.Instantiate(fn & ".out")
                Assert.Equal(New Date(2020, 1, 5, 10, 0, 0), ds.MaxDate)
                Assert.Equal(New Date(2000, 1, 22, 12, 0, 0), ds2.MaxDate)
            End Using
            ' Reopened with a two-character delimiter after it was read as CSV, the file is read by that delimiter
            File.WriteAllLines(fn, {"A||B", "1||2"})
            Using ds As clsDataText = clsData.Instantiate(fn)
                ' The file was first read as CSV and is now reread split on "||", so the first
                ' record's B value is "2".
                ds.Reopen("||", True)
                Assert.True(ds.Read())
                Assert.Equal("2", ds.Items("B"))
            End Using
            ' A wide-layout file gives the values of the station asked for only
            File.WriteAllLines(fn, {"Station_ID" & vbTab & "Date_Time" & vbTab & "DO", "ST1" & vbTab & "2020-01-01" & vbTab & "5", "ST2" & vbTab & "2020-01-02" & vbTab & "7"})
            Using ds As clsDataText = clsData.Instantiate(fn)
                ' In the wide layout each PCode is a column (DO). Asking for ST1 gives one row
                ' whose value column holds 5.
                Assert.Equal({"5"}, ds.GetDataTable("ST1", "DO").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(1))))
            End Using
            ' A CSV record with a cell too many, after a line break inside a quoted cell, stops reading with its details kept
            File.WriteAllText(fn & ".csv", "A,B" & vbLf & "1,2" & vbLf & "3,""x" & vbLf & "y"",5")
            Using ds As clsData = clsData.Instantiate(fn & ".csv")
                Assert.True(ds.Read())
                Assert.False(ds.Read())
                Assert.Contains("error occurred on line 2", ds.LastException?.Message)
            End Using
        Finally
            File.Delete(fn) : File.Delete(fn & ".out") : File.Delete(fn & ".csv")
        End Try
    End Sub

    <Fact>
    Public Sub IsSqlValid_LeavesTheRowsOfADeleteWithAnOrInItsWhere()
        Dim fn As String = TempFile(".sdb")
        Try
            Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.SQLite, fn)
            db.ExecuteNonQuery("CREATE TABLE T (A INT, B INT)")
            db.ExecuteNonQuery("INSERT INTO T VALUES (1, 1)")
            db.ExecuteNonQuery("INSERT INTO T VALUES (2, 2)")
            ' Checking the DELETE reports it valid, yet the count stays at 2, whereas running it
            ' would remove both rows.
            Assert.True(db.IsSqlValid("DELETE FROM T WHERE A=1 OR B=2"))
            Assert.Equal(2, CInt(db.ExecuteScalar("SELECT COUNT(*) FROM T")))
        Finally
            GraphJobTests.DeleteProject(fn)
        End Try
    End Sub

    <Fact>
    Public Sub SaveTableAsync_KeepsANullTextCellNull()
        Dim fn As String = TempFile(".sdb")
        Try
            Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.SQLite, fn)
            Dim dt As New DataTable
            dt.Columns.Add("Name", GetType(String))
            dt.Columns.Add("Val", GetType(Double))
            dt.Rows.Add(DBNull.Value, 1.5)
            dt.Rows.Add("x", 2.5)
            ' SaveTableAsync creates T from the DataTable. GetAwaiter.GetResult blocks until it
            ' finishes and rethrows the task's own exception rather than an AggregateException.
            Assert.True(db.SaveTableAsync("T", dt, Nothing, System.Threading.CancellationToken.None).GetAwaiter.GetResult)
            ' Exactly one row matches IS NULL, so the DBNull text cell was stored as NULL and not
            ' as text.
            Assert.Equal(1, CInt(db.ExecuteScalar("SELECT COUNT(*) FROM T WHERE Name IS NULL")))
        Finally
            GraphJobTests.DeleteProject(fn)
        End Try
    End Sub

    <Fact>
    Public Sub ApplicationSettings_GisOutputOptionSavedIsLoadedBack()
        ' The setting lives in a store shared outside the test, so the prior value is read first
        ' and restored in Finally.
        Dim Prior As String = clsApplicationSettings.GetKey(modSettings.enumKey.Gis_OutputOption, "")
        Try
            Dim s As New clsApplicationSettings
            s.LoadSettings()
            s.GisOutputOption = clsApplicationSettings.enumGisOutputOption.Grid
            s.SaveSettings()
            Dim s2 As New clsApplicationSettings
            s2.LoadSettings()
            Assert.Equal(clsApplicationSettings.enumGisOutputOption.Grid, s2.GisOutputOption)
        Finally
            ' When no value was stored before, Pnts is written back rather than leaving the key
            ' empty.
            clsApplicationSettings.SetKey(modSettings.enumKey.Gis_OutputOption, If(Prior = "", clsApplicationSettings.enumGisOutputOption.Pnts.ToString, Prior))
        End Try
    End Sub

    ''' <summary>
    ''' Stepping through (3,0), (0,4) and (0,0) gives magnitudes 3, 4 and 0. The last step ends the
    ''' period and is left out, so the maximum is 4 and the minimum is 3. Taking each component's
    ''' maximum separately would give sqrt(3² + 4²) = 5.
    ''' </summary>
    <Fact>
    Public Sub BMDAndBMD2_VectorMaxAndMinOverTheWholeFileAreTheLargestAndSmallestStepMagnitudes()
        Dim fn2 As String = TempFile(".bmd2"), fn1 As String = TempFile(".bmd")
        Try
            ' one segment, steps (3,0), (0,4), (0,0): the last is the end of the period
            Dim w2 As New BMD2Net.clsBMD2(fn2, 1, 2, 3, New Date(2020, 1, 1), BMD2Net.clsBMD2.enumOptimization.nParamFrame)
            w2.SegmentName(0) = "S1" : w2.VariableName(0) = "VX" : w2.VariableName(1) = "VY"
            w2.BeginFrames()
            Dim w1 As New clsBMD(fn1, True, 2020, True, 0, 0, 0) With {.NumSegments = 1, .NumVars = 2, .NumTimes = 3}
            w1.SegmentName(0) = "S1" : w1.VarName(0) = "VX" : w1.VarName(1) = "VY"
            For t = 0 To 2
                Dim x As Single = If(t = 0, 3, 0), y As Single = If(t = 1, 4, 0)
                w2.SetNextFrame(New Date(2020, 1, 1 + t), New Single(,) {{x}, {y}})
                w1.Time(t) = New Date(2020, 1, 1 + t) : w1.Value(0, 0, t) = x : w1.Value(1, 0, t) = y
            Next
            w2.EndFrames() : w1.Close()
            ' Both writers got the same segment, variables, times and values, so the same
            ' assertions run against the BMD2 and BMD readers.
            For Each fn In {fn2, fn1}
                Using ds As clsData = clsData.Instantiate(fn)
                    Dim Whole = Function(f As clsData.enumAggregateFunction) ds.GetResults(New List(Of String) From {"S1"}, "VX", "VY", Date.MinValue, Date.MaxValue, f)("S1").Item1
                    ' This range runs from Jan 1 to Jan 2 12:00 and covers the first two steps,
                    ' including the magnitude-4 one, so its maximum equals the whole file's.
                    Dim Range = Function(f As clsData.enumAggregateFunction) ds.GetResults(New List(Of String) From {"S1"}, "VX", "VY", New Date(2020, 1, 1), New Date(2020, 1, 2, 12, 0, 0), f)("S1").Item1
                    Assert.Equal(4.0F, Whole(clsData.enumAggregateFunction.Max))     ' not 5, from the two components' separate maxima
                    Assert.Equal(3.0F, Whole(clsData.enumAggregateFunction.Min))     ' not 0
                    Assert.Equal(Range(clsData.enumAggregateFunction.Max), Whole(clsData.enumAggregateFunction.Max))
                End Using
            Next
        Finally
            File.Delete(fn2) : File.Delete(fn1)
        End Try
    End Sub

    <Fact>
    Public Sub YSI_AFileWithoutSiteReadsItsRecordsWithTheSiteBlank()
        Dim fn As String = TempFile(".dat")
        Try
            Using bw As New BinaryWriter(File.Create(fn))
                bw.Write(CByte(&H41)) : bw.Write(New Byte(109) {})
                For Each code As Byte In {1, 4, 14, 18}                ' Temp_C, Cond_ms_cm, DOSat_pct, pH_su: no Site
                    bw.Write(CByte(&H42)) : bw.Write(New Byte(1) {}) : bw.Write(code) : bw.Write(New Byte(10) {})
                Next
                bw.Write(CByte(&H44)) : bw.Write(CUInt(3600))
                ' The four values are written in the order of the codes above. Temp comes back as
                ' "20" and pH as "7", formatted without a decimal part.
                For Each v As Single In {20.0F, 0.5F, 90.0F, 7.0F} : bw.Write(v) : Next
            End Using
            Using ds As clsData = clsData.Instantiate(fn)
                Assert.True(ds.Read())
                Assert.Equal("20", ds.Item("Temp"))
                Assert.Equal("7", ds.Item("pH"))
                ' A file with no Site field still reads its records, and Site comes back as an
                ' empty string.
                Assert.Equal("", ds.Item("Site"))
            End Using
        Finally
            File.Delete(fn)
        End Try
    End Sub

End Class
