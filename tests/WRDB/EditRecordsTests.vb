' Drives the main window's Edit menu, the Support Tables window and the DB Explorer end to end
' against small tables, then checks the database through Count and direct queries. Each test seeds
' its tables through BrowserTests.MakeWorking and Project.DB, and most then open W1 in a browser.
' Before each click that raises a dialog, the test queues that dialog's answer, because a modal
' dialog keeps the click from returning until it closes. Work that finishes later is awaited by
' polling with MainWindow.Until under a limit of 20 (or 10), not by fixed waits. The private
' helpers fill frmChangeRecords' criteria grid and the explorer's table list, and they call
' protected grid, form and control methods through reflection to raise the events a user's edit or
' key would raise.
Imports WRDB.Data
Imports Xunit

' The Edit menu's record jobs on the active Working table (wrdb-jobs.md A.3, 39-49), run from the main window.
Public Class EditRecordsTests

    ''' <summary>
    ''' Counts the rows of Table that match the Where clause by passing both on to
    ''' BrowserTests.Count. Table defaults to W1, the table the tests open through
    ''' BrowserTests.OpenW1, and a Where of "1=1" gives a table's total row count.
    ''' </summary>
    Private Shared Function Count(Where As String, Optional Table As String = "W1") As Integer
        Return BrowserTests.Count(Where, Table)
    End Function

    ''' <summary>
    ''' Writes Value straight into the DataTable bound to the dialog's grid, at the row FieldRow
    ''' finds for Field and at the named Column ("Where" or "New_Value"). This goes past the grid's
    ''' editing, so no cell validation runs. TypeCell adds that step for the cases where the dialog
    ''' has to react to the entry.
    ''' </summary>
    Private Shared Sub SetCell(d As frmChangeRecords, Field As String, Column As String, Value As String)
        ' If Field is not listed, FieldRow returns -1 and Rows(-1) throws, so the test fails at
        ' this point rather than writing to some other field.
        DirectCast(d.dgv.DataSource, DataTable).Rows(FieldRow(d, Field))(Column) = Value
    End Sub

    ''' <summary>The grid row of a field in frmChangeRecords.</summary>
    Private Shared Function FieldRow(d As frmChangeRecords, Field As String) As Integer
        ' Matches the Field_Name column without regard to case, so "pcode" and "PCode" find the
        ' same row. The result is a DataTable row index, and TypeCell also uses it as the grid row
        ' index, which assumes the grid shows its rows in table order.
        Return DirectCast(d.dgv.DataSource, DataTable).Rows.Cast(Of DataRow).ToList.FindIndex(Function(r) CStr(r("Field_Name")).Equals(Field, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>Criteria typed into a field's Where cell of frmChangeRecords and the cell left: the value is pushed, then its CellValidated runs (as .NET raises them; Mono raises it before the push).</summary>
    Private Shared Sub TypeCell(d As frmChangeRecords, Field As String, Value As String)
        ' The write comes first so that the validation handler raised below reads the new text
        ' from the bound row.
        SetCell(d, Field, "Where", Value)
        ' OnCellValidated is protected on DataGridView, so it is found by reflection with the
        ' Instance and NonPublic flags and invoked on the dialog's grid. The event arguments name
        ' column 1 and the field's row. Column 1 is the same index the first test later reads back
        ' to see how the dialog rewrote the criteria.
        GetType(DataGridView).GetMethod("OnCellValidated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(d.dgv, {New DataGridViewCellEventArgs(1, FieldRow(d, Field))})
    End Sub

    ''' <summary>Change Selected Records and Delete Selected Records, with criteria entered in frmChangeRecords (jobs 39, 41).</summary>
    <Fact>
    Public Sub ChangeAndDelete_TouchOnlyTheRecordsOfTheCriteria()
        ' The seeded records are tuples of Station_ID, PCode, date-time and Result: S1/P1/1.5,
        ' S2/P2/2.5 and S3/P1/3.5. A criterion of PCode = 'P1' therefore selects two records and
        ' leaves the P2 record alone.
        MainWindow.Run("Change", Async Function(f As frmMain)
                                     BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P2", #2020-01-02#, 2.5), ("S3", "P1", #2020-01-03#, 3.5))
                                     ' b is the W1 browser, kept so the test can wait for its grid
                                     ' to show the deletes.
                                     Dim b = Await BrowserTests.OpenW1(f)
                                     ' the dialog is modal: its answer applies the criteria, waits for the records, then closes it
                                     MainWindow.Answer(Of frmChangeRecords)(Sub(d) d.BeginInvoke(Async Sub()
                                                                                                     ' The answer handler only posts its work with
                                                                                                     ' BeginInvoke. The work therefore runs on the UI
                                                                                                     ' thread after the modal dialog is up, and the
                                                                                                     ' awaited Until inside it can poll while the
                                                                                                     ' dialog's message loop keeps running.
                                                                                                     d.optNewSelection.Checked = True
                                                                                                     SetCell(d, "PCode", "Where", "= 'P1'")
                                                                                                     ' Worked: New_Value "Result * 10" is applied to each
                                                                                                     ' selected record, so S1 becomes 15 and S3 becomes
                                                                                                     ' 35, while S2 keeps 2.5. The three counts after the
                                                                                                     ' click check exactly those values.
                                                                                                     SetCell(d, "Result", "New_Value", "Result * 10")
                                                                                                     ' The Yes answer is queued before OK is pressed,
                                                                                                     ' because the confirmation it answers comes up
                                                                                                     ' during the click.
                                                                                                     MainWindow.AnswerMessage(DialogResult.Yes)
                                                                                                     d.btnOK.PerformClick()
                                                                                                     ' The success message carries the record count, 2
                                                                                                     ' here for the two P1 records. Waiting for it keeps
                                                                                                     ' the dialog open until the change has finished.
                                                                                                     Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("2 records were changed")), 20)
                                                                                                     ' Closing the dialog is what lets the menu click
                                                                                                     ' below return, so the asserts run only after the
                                                                                                     ' change.
                                                                                                     d.Close()
                                                                                                 End Sub))
                                     ' The Change job is started only after its dialog answer is
                                     ' in place. The click blocks until the dialog closes.
                                     MainWindow.Click(f.mnuEditChange)
                                     ' 35 is 3.5 × 10 from S3, and 15 is 1.5 × 10 from S1. Each
                                     ' value must be found exactly once.
                                     Assert.Equal(1, Count("Result = 35"))
                                     Assert.Equal(1, Count("Result = 15"))
                                     ' The P2 record must be untouched, which shows that the
                                     ' criteria and not the whole table decided the change.
                                     Assert.Equal(1, Count("Result = 2.5"))
                                     ' The same dialog is now reached from Delete: only the Where
                                     ' cell is filled, with Station_ID = 'S2', which matches one
                                     ' of the three records.
                                     MainWindow.Answer(Of frmChangeRecords)(Sub(d) d.BeginInvoke(Async Sub()
                                                                                                     d.optNewSelection.Checked = True
                                                                                                     SetCell(d, "Station_ID", "Where", "= 'S2'")
                                                                                                     MainWindow.AnswerMessage(DialogResult.Yes)
                                                                                                     d.btnOK.PerformClick()
                                                                                                     ' Here one record matches, so the wait is for the
                                                                                                     ' singular count in the message.
                                                                                                     Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("1 records were deleted")), 20)
                                                                                                     d.Close()
                                                                                                 End Sub))
                                     MainWindow.Click(f.mnuEditDelete)
                                     ' S2 is gone from the table, and the total drops from 3 to 2.
                                     Assert.Equal(0, Count("Station_ID = 'S2'"))
                                     Assert.Equal(2, Count("1=1"))
                                     ' The browser reloads after the database changes, so its row
                                     ' count is polled rather than asserted at once.
                                     Await MainWindow.Until(Function() b.dgBrowser.RowCount = 2, 20)
                                     ' a list of results typed in the grid, ending in a semicolon, selects the records of its values
                                     MainWindow.Answer(Of frmChangeRecords)(Async Function(d)
                                                                                d.optNewSelection.Checked = True
                                                                                ' Worked: "15;99;" ends in a semicolon, so the
                                                                                ' dialog reads it as a list of values and turns it
                                                                                ' into an In clause. Each number is written with
                                                                                ' three decimals, giving In (15.000,99.000).
                                                                                TypeCell(d, "Result", "15;99;")
                                                                                ' Column 1 is the same grid column TypeCell named in
                                                                                ' its validation event. Only 15 matches a remaining
                                                                                ' record, S1 after its ×10 change; 99 matches none.
                                                                                Assert.Equal("In (15.000,99.000)", CStr(d.dgv(1, FieldRow(d, "Result")).Value))
                                                                                MainWindow.AnswerMessage(DialogResult.Yes)
                                                                                d.btnOK.PerformClick()
                                                                                ' The message list still holds the earlier delete's
                                                                                ' "1 records were deleted", so Any would already be
                                                                                ' true. The wait therefore counts the entries and
                                                                                ' looks for a second one.
                                                                                Await MainWindow.Until(Function() MainWindow.Messages.Where(Function(m) m.Contains("1 records were deleted")).Count = 2, 20)
                                                                                d.Close()
                                                                            End Function)
                                     MainWindow.Click(f.mnuEditDelete)
                                     ' After this delete only S3 with Result 35 remains, so the
                                     ' record count falls from 2 to 1.
                                     Assert.Equal(0, Count("Result = 15"))
                                     Assert.Equal(1, Count("1=1"))
                                 End Function)
    End Sub

    ''' <summary>Convert Records through a conversion group, Search in Tables, Check Tables, Edit Table Info and Add Journal Entry (jobs 42, 44-47).</summary>
    <Fact>
    Public Sub ConvertSearchCheckInfoJournal_RunOnTheActiveTable()
        ' The PCodes are P1, p1 and P2. Group G1 maps P1 to PX, so the conversion has to match P1
        ' without regard to case to change two records.
        MainWindow.Run("Convert", Async Function(f As frmMain)
                                      BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "p1", #2020-01-02#, 2.5), ("S3", "P2", #2020-01-03#, 3.5))
                                      ' Table names are taken from Project.FullTableName by table
                                      ' type, as everywhere in this file, and are not written out.
                                      Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.ConvGrp)} (ConvGroup, ConvFrom, ConvTo) VALUES ('G1','P1','PX')")
                                      ' Only S1 goes into the Stations table, which is why Check
                                      ' Tables later reports S2 and S3.
                                      Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID) VALUES ('S1')")
                                      ' (a project with a Master table keeps a Tracking record of each table opened)
                                      Project.CreateTable(clsProject.enumTableTypes.Master, "M1")
                                      ' M1 is created, listed and made current before W1 opens.
                                      ' Edit Table Info later reads and writes W1's row in the
                                      ' Tracking table by Temp_DB_Name.
                                      Project.MasterTableList.Add("M1") : Project.MasterTableName = "M1"
                                      Dim b = Await BrowserTests.OpenW1(f)
                                      ' Convert Records: PCode through G1 (matched without regard to case)
                                      MainWindow.Answer(Of frmConvertRecords)(Sub(d)
                                                                                  ' The combo boxes are taken in the order of the
                                                                                  ' dialog's Controls collection: index 1 takes the
                                                                                  ' field and index 0 the conversion group. The
                                                                                  ' indexes depend on that order.
                                                                                  Dim cbo = d.Controls.OfType(Of ComboBox).ToList
                                                                                  ' The PCode item is found without regard to case, so
                                                                                  ' the list may spell the field in any case.
                                                                                  cbo(1).SelectedItem = cbo(1).Items.Cast(Of String).First(Function(x) x.Equals("PCode", StringComparison.OrdinalIgnoreCase))
                                                                                  cbo(0).SelectedItem = "G1"
                                                                                  ' The accept button is pressed through BeginInvoke,
                                                                                  ' after the answer's setup, so the click comes once
                                                                                  ' the dialog is showing.
                                                                                  d.BeginInvoke(Sub() d.AcceptButton.PerformClick())
                                                                              End Sub)
                                      MainWindow.Click(f.mnuEditConvert)
                                      ' Two records become PX, P1 and p1 both. The conversion may
                                      ' finish after the click returns, so the count is polled.
                                      Await MainWindow.Until(Function() Count("PCode = 'PX'") = 2, 20)
                                      ' P2 is not in group G1 and keeps its code.
                                      Assert.Equal(1, Count("PCode = 'P2'"))
                                      ' Search in Tables
                                      MainWindow.Click(f.mnuEditSearch)
                                      ' Search in Tables is not waited on by the click. The form
                                      ' is looked up among the open forms once it appears, and the
                                      ' test closes it itself.
                                      Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSearchTables)() IsNot Nothing, 20)
                                      Dim srch = MainWindow.OpenForm(Of frmSearchTables)()
                                      ' The text boxes are taken in Controls order: the first gets
                                      ' the search text PX and the second is cleared.
                                      Dim boxes = srch.Controls.OfType(Of TextBox).ToList
                                      boxes(0).Text = "PX" : boxes(1).Text = ""
                                      srch.AcceptButton.PerformClick()
                                      Dim lst = srch.Controls.OfType(Of ListBox).First
                                      ' Results are listed only after the search runs, so the test
                                      ' waits for the first item.
                                      Await MainWindow.Until(Function() lst.Items.Count > 0, 20)
                                      ' One line per table with hits: W1 holds the two converted
                                      ' PX records.
                                      Assert.Equal("W1: 2 records", lst.Items(0).ToString)
                                      srch.Close()
                                      ' Check Tables: stations S2 and S3 are missing from the Stations table
                                      MainWindow.Click(f.mnuEditCheck)
                                      ' Check Tables also stays open without blocking. The check
                                      ' is started with btnCheck, and the test waits for the
                                      ' results grid to become visible.
                                      Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmCheckTables)() IsNot Nothing, 20)
                                      Dim chk = MainWindow.OpenForm(Of frmCheckTables)()
                                      chk.btnCheck.PerformClick()
                                      Await MainWindow.Until(Function() chk.dgResults.Visible, 20)
                                      ' Cells(2) holds the field name and Cells(3) the missing
                                      ' value. Rows for other fields are dropped and the values
                                      ' are sorted, so the result compares equal to S2, S3
                                      ' whatever order the check reports them in.
                                      Dim Missing = chk.dgResults.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(2).Value).Equals("Station_ID", StringComparison.OrdinalIgnoreCase)).Select(Function(r) CStr(r.Cells(3).Value)).OrderBy(Function(x) x).ToList
                                      Assert.Equal({"S2", "S3"}, Missing)
                                      chk.Close()
                                      ' Edit Table Info
                                      MainWindow.Answer(Of frmTracking)(Sub(d)
                                                                            ' The Tracking dialog's description box is filled
                                                                            ' before OK. OK is posted with BeginInvoke so that
                                                                            ' it runs once the dialog is shown.
                                                                            d.txtDescription.Text = "Lake stations"
                                                                            d.BeginInvoke(Sub() d.btnOK.PerformClick())
                                                                        End Sub)
                                      MainWindow.Click(f.mnuEditInfo)
                                      ' The description is read back from W1's Tracking row, found
                                      ' by Temp_DB_Name. The read is polled until it matches.
                                      Await MainWindow.Until(Function() CStr(Project.DB.ExecuteScalar($"SELECT Description FROM {Project.FullTableName(clsProject.enumTableTypes.Tracking)} WHERE Temp_DB_Name='W1'")) = "Lake stations", 20)
                                      ' Add Journal Entry: the user's note
                                      MainWindow.Answer(Of WRDB.Tasks.frmJournal)(Sub(d)
                                                                           ' Setting DialogResult on a modal form closes it
                                                                           ' with that result, so no button is pressed.
                                                                           d.txtDescription.Text = "Checked by hand"
                                                                           d.DialogResult = DialogResult.OK
                                                                       End Sub)
                                      MainWindow.Click(f.mnuEditJournal)
                                      ' Only the description comes from the test. The entry type
                                      ' Misc and the table name W1 must be filled in by the
                                      ' program, and exactly one such Journal row may exist.
                                      Await MainWindow.Until(Function() Count("Description = 'Checked by hand' AND Entry_Type = 'Misc' AND Table_Name = 'W1'", Project.FullTableName(clsProject.enumTableTypes.Journal)) = 1, 20)
                                  End Function)
    End Sub

    ''' <summary>Validate Records then Transfer to Master Table (jobs 48, 49); tbEditValidate reaches the same routine.</summary>
    <Fact>
    Public Sub ValidateThenTransfer_CopiesTheValidatedRecordsToMaster()
        ' Two records are validated, then transferred. The count in M1 afterwards shows that both
        ' were copied.
        MainWindow.Run("Validate", Async Function(f As frmMain)
                                       BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P2", #2020-01-02#, 2.5))
                                       Project.CreateTable(clsProject.enumTableTypes.Master, "M1")
                                       ' A Master table must exist and be current before Transfer,
                                       ' and here before the browser opens as well.
                                       Project.MasterTableList.Add("M1") : Project.MasterTableName = "M1"
                                       Dim b = Await BrowserTests.OpenW1(f)
                                       ' Answers for the selection confirmation and a message are
                                       ' queued before the toolbar click that raises them.
                                       MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                       MainWindow.AnswerMessage(DialogResult.OK)
                                       ' the selection's confirmation: continue (and don't ask again this session)
                                       MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) d.BeginInvoke(Sub() d.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Append(c)).OfType(Of Button).First(Function(x) x.Text.StartsWith("Continue")).PerformClick()))
                                       ' The button is made visible before the test clicks it.
                                       f.tbEditValidate.Visible = True   ' (a toolbar button the user may show)
                                       MainWindow.Click(f.tbEditValidate)
                                       ' Both records are marked Validated = 1, which shows the
                                       ' validation ran over the whole table.
                                       Await MainWindow.Until(Function() Count("Validated = 1") = 2, 20)
                                       ' This answer belongs to the message that Transfer raises.
                                       MainWindow.AnswerMessage(DialogResult.OK)
                                       MainWindow.Click(f.mnuEditTransfer)
                                       Await MainWindow.Until(Function() Count("1=1", "M1") = 2, 20)
                                       ' The values must arrive unchanged: S2's record in M1 still
                                       ' has Result 2.5.
                                       Assert.Equal(1, Count("Station_ID = 'S2' AND Result = 2.5", "M1"))
                                   End Function)
    End Sub

    ''' <summary>Show All Owners' Records, Open Master Table, Allow Editing of Master Table and Reset Ownership (jobs 16, 32, 34).</summary>
    <Fact>
    Public Sub OwnersAndMaster_ShowAllEditMasterAndResetOwnership()
        ' W1 holds S1 and S2 from MakeWorking plus S3, which is owned by Someone. With a password
        ' set, the browser shows 2 rows, and Show All switches it to 3 and back.
        MainWindow.Run("Owners", Async Function(f As frmMain)
                                     BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P2", #2020-01-02#, 2.5))
                                     ' This row's Owner differs from the user's, so it is the one
                                     ' hidden until Show All.
                                     Project.DB.ExecuteNonQuery("INSERT INTO W1 (Station_ID, PCode, Date_Time, Result, Owner) VALUES ('S3','P1','2020-01-03',3.5,'Someone')")
                                     Project.Password = "pw"     ' (a project with a Supervisor: the user sees only their own records)
                                     Project.CreateTable(clsProject.enumTableTypes.Master, "M1")
                                     Project.MasterTableList.Add("M1") : Project.MasterTableName = "M1"
                                     ' One record in M1 gives the Master browser a known row count
                                     ' of 1 to wait for.
                                     Project.DB.ExecuteNonQuery("INSERT INTO M1 (Station_ID, PCode, Date_Time, Result) VALUES ('S1','P1','2020-01-01',1.5)")
                                     Dim b = Await BrowserTests.OpenW1(f)
                                     Await MainWindow.Until(Function() b.dgBrowser.RowCount = 2, 20)
                                     ' mnuEditShowAll works as a toggle: the first click shows all
                                     ' 3 rows and the second returns to the user's 2.
                                     MainWindow.Click(f.mnuEditShowAll)
                                     Await MainWindow.Until(Function() b.dgBrowser.RowCount = 3, 20)
                                     MainWindow.Click(f.mnuEditShowAll)
                                     Await MainWindow.Until(Function() b.dgBrowser.RowCount = 2, 20)
                                     ' Reset Ownership and editing the Master table are the Supervisor's
                                     MainWindow.Click(f.mnuEditResetOwner)
                                     ' The user is not logged in yet, so the refusal is a message
                                     ' and the test checks it without waiting.
                                     Assert.Contains(MainWindow.Messages, Function(x) x.Contains("Only the Project Supervisor may reset"))
                                     MainWindow.Click(f.mnuFileOpenMaster)
                                     ' Master is a function, so each poll searches the open forms
                                     ' again. It skips a browser of M1 that is still loading, so
                                     ' its grid is read only once loaded.
                                     Dim Master = Function() Application.OpenForms.OfType(Of frmBrowser).FirstOrDefault(Function(x) x.TableName = "M1" AndAlso Not x.IsLoading)
                                     Await MainWindow.Until(Function() Master() IsNot Nothing, 20)
                                     Dim m = Master()
                                     Await MainWindow.Until(Function() m.dgBrowser.RowCount = 1, 20)
                                     ' Before login, the grid-editing item stays disabled for the
                                     ' Master browser, and Allow Editing does not become checked.
                                     Assert.False(f.mnuEditGrid.Enabled)
                                     MainWindow.Click(f.mnuEditMaster)
                                     Assert.False(f.mnuEditMaster.Checked)
                                     ' The login answer gives the same password set on the project
                                     ' above.
                                     MainWindow.Answer(Of frmLogin)(Sub(d)
                                                                       d.txtPassword.Text = "pw"
                                                                       d.DialogResult = DialogResult.OK
                                                                   End Sub)
                                     MainWindow.Click(f.mnuFileLogin)
                                     ' Login is polled through Project.IsLoggedIn before the
                                     ' Master item is tried again.
                                     Await MainWindow.Until(Function() Project.IsLoggedIn, 20)
                                     MainWindow.Click(f.mnuEditMaster)
                                     ' Once logged in, the same click checks Allow Editing, and
                                     ' grid editing becomes enabled.
                                     Assert.True(f.mnuEditMaster.Checked)
                                     Assert.True(f.mnuEditGrid.Enabled)
                                     ' The Master browser is closed and W1's browser is
                                     ' reactivated, so that Reset Ownership acts on W1.
                                     m.Close()
                                     b.Activate()
                                     MainWindow.AnswerMessage(DialogResult.OK)
                                     MainWindow.Click(f.mnuEditResetOwner)
                                     ' Worked: all 3 records, Someone's included, now carry
                                     ' ApplicationSettings.UserName as Owner.
                                     Await MainWindow.Until(Function() Count($"Owner = '{ApplicationSettings.UserName}'") = 3, 20)
                                 End Function)
    End Sub

    ''' <summary>Copy Selected Records to the clipboard, then Paste/Import Records from it into another Working table (jobs 37, 38).</summary>
    <Fact>
    Public Sub CopyThenPaste_AppendsTheSelectedRecordsToTheActiveTable()
        ' W1 has three records, and W2 is an empty Working table that receives the paste.
        MainWindow.Run("CopyPaste", Async Function(f As frmMain)
                                        BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P2", #2020-01-02#, 2.5), ("S3", "P1", #2020-01-03#, 3.5))
                                        Project.CreateTable(clsProject.enumTableTypes.Working, "W2")
                                        Dim b = Await BrowserTests.OpenW1(f)
                                        ' The OK answer is queued for a message raised by Select
                                        ' All.
                                        MainWindow.AnswerMessage(DialogResult.OK)
                                        MainWindow.Click(f.mnuSelectAll)
                                        ' Select All opens a browser of table type Selected. The
                                        ' test waits for that browser before it copies.
                                        Await MainWindow.Until(Function() Application.OpenForms.OfType(Of frmBrowser).Any(Function(x) x.TableType = clsProject.enumTableTypes.Selected), 20)
                                        ' the selection's confirmation: continue
                                        MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) d.BeginInvoke(Sub() d.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Append(c)).OfType(Of Button).First(Function(x) x.Text.StartsWith("Continue")).PerformClick()))
                                        ' The clipboard is cleared first, so ContainsText shows
                                        ' that this copy wrote to it.
                                        Clipboard.Clear()
                                        ' W1's browser is made active again, because the Selected
                                        ' browser opened in front of it.
                                        b.Activate()
                                        MainWindow.Click(f.mnuEditCopy)
                                        Await MainWindow.Until(Function() Clipboard.ContainsText, 20)
                                        Dim Lines = Clipboard.GetText.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                                        ' Blank lines are dropped when splitting. The copy gives 4
                                        ' lines, one more than the three records.
                                        Assert.Equal(4, Lines.Length)
                                        ' the same copy from the key the menu item shows, Ctrl+Shift+C, pressed in the browser
                                        Clipboard.Clear()
                                        ' ProcessCmdKey is protected on Form, so it is invoked by
                                        ' reflection on the browser. The arguments are a key-down
                                        ' message (&H100) for C and the key data Control + Shift +
                                        ' C, the way the form would receive the shortcut.
                                        GetType(Form).GetMethod("ProcessCmdKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(b, {Message.Create(b.Handle, &H100, New IntPtr(Keys.C), IntPtr.Zero), Keys.Control Or Keys.Shift Or Keys.C})
                                        Await MainWindow.Until(Function() Clipboard.ContainsText, 20, "Copy from Ctrl+Shift+C")
                                        Assert.Equal(4, Clipboard.GetText.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Length)
                                        ' W2 is opened directly through OpenDataTableAsync.
                                        ' Waiting until the active child is no longer b makes the
                                        ' paste go to W2.
                                        Await f.OpenDataTableAsync("W2", f.prog)
                                        Await MainWindow.Until(Function() f.ActiveMdiChild IsNot b, 20)
                                        MainWindow.Click(f.mnuEditPaste)
                                        ' All three copied records arrive in W2. S3's values are
                                        ' checked to show that the fields carried over.
                                        Await MainWindow.Until(Function() Count("1=1", "W2") = 3, 20)
                                        Assert.Equal(1, Count("Station_ID = 'S3' AND Result = 3.5", "W2"))
                                    End Function)
    End Sub

    ''' <summary>Data Entry Form: the date-times and values typed in the empty grid are appended to the active table with the station and PCode chosen (job 36).</summary>
    <Fact>
    Public Sub DataEntry_AppendsTheTypedValues()
        ' S7 and P7 exist only in the support tables, so the dialog's lists offer them but W1 has
        ' no such records yet.
        MainWindow.Run("DataEntry", Async Function(f As frmMain)
                                        BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5))
                                        Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID) VALUES ('S7')")
                                        Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode) VALUES ('P7')")
                                        Dim b = Await BrowserTests.OpenW1(f)
                                        ' Pick selects the first item whose text starts with the
                                        ' code, so an item that shows more than the code is still
                                        ' found.
                                        Dim Pick = Sub(cbo As ComboBox, Code As String) cbo.SelectedItem = cbo.Items.Cast(Of Object).First(Function(x) CStr(x).StartsWith(Code))
                                        MainWindow.Answer(Of frmPreviewData)(Sub(d) d.BeginInvoke(Async Sub()
                                                                                                      ' Rows are typed only after the grid has its two
                                                                                                      ' columns, date-time and value.
                                                                                                      Await MainWindow.Until(Function() d.dgvData.Columns.Count = 2, 20)
                                                                                                      Pick(d.cboStationID, "S7") : Pick(d.cboPCode, "P7")
                                                                                                      d.dgvData.Rows.Add("2021-03-01 08:00", "4.25")
                                                                                                      d.dgvData.Rows.Add("2021-03-02 08:00", "5.5")
                                                                                                      d.dgvData.Rows.Add("2021-03-03 08:00", "6.75")
                                                                                                      ' Continue appends the typed rows with the chosen
                                                                                                      ' station and PCode.
                                                                                                      d.btnContinue.PerformClick()
                                                                                                  End Sub))
                                        MainWindow.Click(f.mnuEditDataEntry)
                                        ' The count is taken with >= 3 so that the wait ends as
                                        ' soon as all three rows exist.
                                        Await MainWindow.Until(Function() Count("Station_ID = 'S7' AND PCode = 'P7'") >= 3, 20)
                                        ' Worked: each stored row is formatted back as "yyyy-MM-dd
                                        ' HH:mm" plus the value in invariant culture, so 4.25
                                        ' reads "4.25" whatever the machine's locale. The rows are
                                        ' ordered by date-time.
                                        Assert.Equal({"2021-03-01 08:00 4.25", "2021-03-02 08:00 5.5", "2021-03-03 08:00 6.75"}, Project.DB.GetRecordList("SELECT Date_Time, Result FROM W1 WHERE Station_ID = 'S7' ORDER BY Date_Time").Select(Function(r) $"{CDate(r(0)):yyyy-MM-dd HH:mm} {CDbl(r(1)).ToString(Globalization.CultureInfo.InvariantCulture)}"))
                                        ' The browser shows 4 rows: the one seeded record and the
                                        ' three typed ones.
                                        Await MainWindow.Until(Function() b.dgBrowser.RowCount = 4, 20)
                                    End Function)
    End Sub

    ''' <summary>Data Entry Form: declining to create a missing Support table leaves the main menu usable (job 36).</summary>
    <Fact>
    Public Sub DataEntry_MissingSupportTableDeclined_LeavesTheMenusEnabled()
        MainWindow.Run("EntryNo", Async Function(f As frmMain)
                                      BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5))
                                      Await BrowserTests.OpenW1(f)
                                      ' The Stations table is dropped after W1 is open, so Data
                                      ' Entry finds a support table missing.
                                      Project.DB.ExecuteNonQuery($"DROP TABLE {Project.FullTableName(clsProject.enumTableTypes.Stations)}")
                                      ' Cancel declines the offer to create the missing tables.
                                      MainWindow.AnswerMessage(DialogResult.Cancel)
                                      MainWindow.Click(f.mnuEditDataEntry)
                                      Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("Support tables were not found")), 20)
                                      ' The menu strip and toolbar must both be enabled again. The
                                      ' wait itself is the check.
                                      Await MainWindow.Until(Function() f.mnuMain.Enabled AndAlso f.tbMain.Enabled, 10)
                                  End Function)
    End Sub

    ''' <summary>Check Tables' Update adds the missing codes to the Support tables and opens them; an edit there is saved by Apply (jobs 44, 17).</summary>
    <Fact>
    Public Sub CheckTablesUpdate_AddsTheMissingStations_AndTheSupportTablesSaveAnEdit()
        ' W1 uses stations S1 and S2 and PCode P1. Stations holds only S1 and PCodes holds P1, so
        ' the check finds exactly one missing code, S2.
        MainWindow.Run("CheckUpd", Async Function(f As frmMain)
                                       BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P1", #2020-01-02#, 2.5))
                                       Dim Stations = Project.FullTableName(clsProject.enumTableTypes.Stations)
                                       Project.DB.ExecuteNonQuery($"INSERT INTO {Stations} (Station_ID) VALUES ('S1')")
                                       Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode) VALUES ('P1')")
                                       Dim b = Await BrowserTests.OpenW1(f)
                                       MainWindow.Click(f.mnuEditCheck)
                                       Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmCheckTables)() IsNot Nothing, 20)
                                       Dim chk = MainWindow.OpenForm(Of frmCheckTables)()
                                       chk.btnCheck.PerformClick()
                                       Await MainWindow.Until(Function() chk.dgResults.Visible, 20)
                                       Assert.Equal(1, chk.dgResults.RowCount)
                                       ' The OK answer is queued for the message that the Update
                                       ' raises.
                                       MainWindow.AnswerMessage(DialogResult.OK)
                                       chk.btnUpdate.PerformClick()
                                       Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSupport)() IsNot Nothing, 20)
                                       ' Update has inserted S2 into Stations by the time the
                                       ' Support window appears.
                                       Assert.Equal(1, Count("Station_ID = 'S2'", Stations))
                                       chk.Close()
                                       ' the Support tables: the new station is given its name, then Apply saves it
                                       Dim sup = MainWindow.OpenForm(Of frmSupport)()
                                       ' The Stations grid needs at least S1 and S2 before the
                                       ' edit.
                                       Await MainWindow.Until(Function() sup.dgStations.RowCount >= 2, 20)
                                       ' The name is written into the dataset's Stations table,
                                       ' the data the window's grid shows, not typed through the
                                       ' grid.
                                       Project.DataSet.Tables("Stations").Rows.Cast(Of DataRow).First(Function(r) CStr(r("Station_ID")) = "S2")("Station_Name") = "Upper Lake"
                                       sup.btnApply.PerformClick()
                                       ' The count is read right after Apply without polling, so
                                       ' the save has to be complete when Apply returns.
                                       Assert.Equal(1, Count("Station_ID = 'S2' AND Station_Name = 'Upper Lake'", Stations))
                                       sup.Close()
                                   End Function)
    End Sub

    ''' <summary>Support Tables, Stations, in ID order, after the open windows are refreshed: Enter after an edit of the last row enters the grid's new row (and no other), Up leaves it untyped and adds no row, Down from the last row enters it again and a station is typed; Apply saves the edit and the station only; after Apply the new row is again left untyped, then a station typed into it, and Apply saves just that station; one more typed in lower case is saved in capitals (job 17). The empty PCodes grid: a code typed into its new row and Enter, then one typed and Tab, and one more typed in lower case into the next new row (clicked) and Enter, saved in capitals; Branches: a code read from the database typed over in lower case and one typed so into the new row, saved in capitals; the CCodes list: an edit of the last code and Enter, a new code typed and Enter; Apply saves each of them once. A Criteria row (its Regulatory Group typed into the empty grid) and a Tracking row typed into the empty grid are saved by Apply.</summary>
    <Fact>
    Public Sub SupportStations_TheNewRowKeepsWhatIsTyped()
        MainWindow.Run("NewRow", Async Function(f As frmMain)
                                     ' This test makes no Working table. It waits for the project,
                                     ' then creates every support table.
                                     Await MainWindow.Until(Function() Project IsNot Nothing)
                                     Assert.True(Project.CreateAllSupportTables())
                                     Dim Stations = Project.FullTableName(clsProject.enumTableTypes.Stations)
                                     ' Stations are inserted as S3, S1, S2. The grid is expected
                                     ' in ID order with its new row at the end: S1, S2, S3 and an
                                     ' empty row, four rows in all.
                                     Project.DB.ExecuteNonQuery($"INSERT INTO {Stations} (Station_ID) VALUES ('S3'), ('S1'), ('S2')")
                                     ' The CCodes are inserted as C2 then C1, and the list is
                                     ' later expected as C1, C2.
                                     Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.CCodes)} (CCode, CCode_Name) VALUES ('C2', 'Second one'), ('C1', 'First')")
                                     ' B1 is the one stored branch, which the test later types
                                     ' over.
                                     Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Branches)} (Branch_ID) VALUES ('B1')")
                                     ' The OK answer creates the support tables that the window
                                     ' finds missing.
                                     MainWindow.AnswerMessage(DialogResult.OK)      ' create the missing support tables
                                     MainWindow.Click(f.mnuFileOpenSupport)
                                     Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSupport)() IsNot Nothing)
                                     Dim sup = MainWindow.OpenForm(Of frmSupport)()
                                     Dim g = sup.dgStations
                                     ' RowCount includes the grid's new row, so 4 means three
                                     ' stations.
                                     Await MainWindow.Until(Function() g.RowCount = 4, 20)
                                     ' the open windows refreshed (as after a new project's working-table question): the grid takes the reloaded tables
                                     Await modWRDB.RefreshAllFormsAsync(f.prog)
                                     ' After the refresh the grid must still be bound, sorted and
                                     ' showing its new row.
                                     Assert.Equal({"S1", "S2", "S3", ""}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("Station_ID").Value)))
                                     ' keys as the grid gets them
                                     Dim Key = Sub(k As Keys) GetType(DataGridView).GetMethod("ProcessDataGridViewKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New KeyEventArgs(k)})
                                     ' text typed into the current cell (or the last row's cell of a column), then a key
                                     Dim Type = Sub(Col As String, Text As String, k As Keys)
                                                    ' With Col empty, the current cell is kept.
                                                    ' Otherwise the named column's cell in the last row,
                                                    ' the new row, is made current. BeginEdit(True)
                                                    ' selects the cell's text, so the assignment
                                                    ' replaces it before the key is sent.
                                                    If Col <> "" Then g.CurrentCell = g(Col, g.RowCount - 1)
                                                    g.BeginEdit(True) : g.EditingControl.Text = Text : Key(k)
                                                End Sub
                                     ' Each station is read as its ID and name joined by a space.
                                     ' An empty name leaves a trailing space, as in "S1 ".
                                     Dim Stored = Function() Project.DB.GetRecordList($"SELECT Station_ID, Station_Name FROM {Stations} ORDER BY Station_ID").Select(Function(r) $"{r(0)} {r(1)}")
                                     ' Row 2 is S3, the last stored station, so the Enter that
                                     ' follows leaves the last real row.
                                     g.CurrentCell = g("Station_Name", 2)
                                     Type("", "Upper Lake", Keys.Enter)
                                     ' Both values are 3: the current row is the new row, and the
                                     ' grid still has four rows.
                                     Assert.Equal({3, 3}, {g.CurrentCellAddress.Y, g.RowCount - 1})      ' (in the new row, which adds nothing yet)
                                     ' Key calls the grid's protected ProcessDataGridViewKey by
                                     ' reflection, so the grid handles the key with its own
                                     ' navigation. Up from the untouched new row must not add a
                                     ' row.
                                     Key(Keys.Up)
                                     Assert.Equal(4, g.RowCount)
                                     ' Down from S3 enters the new row again, where S4 is typed.
                                     g.CurrentCell = g("Station_ID", 2) : Key(Keys.Down)
                                     Type("", "S4", Keys.Enter)
                                     sup.btnApply.PerformClick()
                                     ' Apply saves S3's name and S4 and nothing else. Worked: the
                                     ' four stations come back in ID order, and only S3 has a
                                     ' name.
                                     Assert.Equal({"S1 ", "S2 ", "S3 Upper Lake", "S4 "}, Stored())
                                     ' After Apply the grid has S1 to S4 plus the new row, five
                                     ' rows. Entering the new row and leaving it with Up must keep
                                     ' five.
                                     g.CurrentCell = g("Station_ID", 3) : Key(Keys.Down) : Key(Keys.Up)
                                     Assert.Equal(5, g.RowCount)
                                     Key(Keys.Down)
                                     Type("", "S5", Keys.Enter)
                                     sup.btnApply.PerformClick()
                                     Assert.Equal({"S1 ", "S2 ", "S3 Upper Lake", "S4 ", "S5 "}, Stored())
                                     ' the new row entered from the first row (as a click does), S6 and Enter, then the next new row and s7, saved in capitals
                                     g.CurrentCell = g("Station_ID", 0) : g.CurrentCell = g("Station_ID", g.RowCount - 1)
                                     Type("", "S6", Keys.Enter)
                                     ' s7 goes into the next new row in lower case and is saved as
                                     ' S7.
                                     Type("Station_ID", "s7", Keys.Enter)
                                     sup.btnApply.PerformClick()
                                     Assert.Equal({"S1 ", "S2 ", "S3 Upper Lake", "S4 ", "S5 ", "S6 ", "S7 "}, Stored())
                                     ' 8 rows: seven stations and the new row.
                                     Assert.Equal(8, g.RowCount)
                                     ' the empty PCodes grid
                                     sup.tabMain.SelectedIndex = 1
                                     ' The PCodes grid starts empty, so its only row is the new
                                     ' row.
                                     g = sup.dgPCodes
                                     Assert.Equal(1, g.RowCount)
                                     Type("PCode", "P1", Keys.Enter)
                                     ' P2 is ended with Tab instead of Enter, and it must be saved
                                     ' all the same.
                                     Type("PCode", "P2", Keys.Tab)
                                     Type("PCode", "p3", Keys.Enter)
                                     sup.btnApply.PerformClick()
                                     ' p3 was typed in lower case and is expected back as P3.
                                     Assert.Equal({"P1", "P2", "P3"}, Project.DB.GetRecordList($"SELECT PCode FROM {Project.FullTableName(clsProject.enumTableTypes.PCodes)} ORDER BY PCode").Select(Function(r) $"{r(0)}"))
                                     ' Branches: codes typed in lower case over a stored one and into the new row
                                     sup.tabMain.SelectedIndex = 2
                                     g = sup.dgBranches
                                     ' Row 0 holds B1 from the database. Typing b2 over it
                                     ' replaces B1, so after Apply the table holds B2 and B3 and
                                     ' no B1.
                                     g.CurrentCell = g("Branch_ID", 0) : Type("", "b2", Keys.Enter)
                                     Type("Branch_ID", "b3", Keys.Enter)
                                     sup.btnApply.PerformClick()
                                     Assert.Equal({"B2", "B3"}, Project.DB.GetRecordList($"SELECT Branch_ID FROM {Project.FullTableName(clsProject.enumTableTypes.Branches)} ORDER BY Branch_ID").Select(Function(r) $"{r(0)}"))
                                     ' the CCodes list
                                     sup.tabMain.SelectedIndex = 4
                                     g = sup.dgValidate
                                     ' The stored codes C2 then C1 are shown sorted, with the new
                                     ' row last.
                                     Assert.Equal({"C1", "C2", ""}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("CCode").Value)))
                                     ' Row 1 is C2. Its name "Second one" is typed over with
                                     ' "Second".
                                     g.CurrentCell = g("CCode_Name", 1)
                                     Type("", "Second", Keys.Enter)
                                     Type("CCode", "C3", Keys.Enter)
                                     sup.btnApply.PerformClick()
                                     ' C1 keeps its name, C2 takes the edit, and C3 is saved with
                                     ' no name.
                                     Assert.Equal({"C1 First", "C2 Second", "C3 "}, Project.DB.GetRecordList($"SELECT CCode, CCode_Name FROM {Project.FullTableName(clsProject.enumTableTypes.CCodes)} ORDER BY CCode").Select(Function(r) $"{r(0)} {r(1)}"))
                                     ' the empty Criteria grid: a valid override row (Regulatory Group typed, the rest given to its row); the empty Tracking grid
                                     MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
                                     sup.tabMain.SelectedIndex = 5
                                     g = sup.dgCriteria
                                     ' The Criteria grid starts empty, so the row typed here is
                                     ' Rows(0) of the dataset's Criteria table below.
                                     Type("RegGroup", "R1", Keys.Enter)
                                     Dim Crit = Project.DataSet.Tables("Criteria").Rows(0)
                                     ' The remaining values are set on the bound row. Together
                                     ' with RegGroup they make a complete row that Apply saves.
                                     Crit("CritGroup") = "CG1" : Crit("PCode") = "P1" : Crit("Priority") = 1 : Crit("Station_ID") = "S1" : Crit("Min_Criteria") = 0.5
                                     sup.tabMain.SelectedIndex = 6
                                     g = sup.dgTracking
                                     ' Tab moves along the row: T1, M1 and G1 fill Temp_DB_Name,
                                     ' Master_DB_Name and TableGroup, the order the assert reads
                                     ' them back in.
                                     Type("Temp_DB_Name", "T1", Keys.Tab) : Type("", "M1", Keys.Tab) : Type("", "G1", Keys.Enter)
                                     sup.btnApply.PerformClick()
                                     ' Only the single row written above may be stored.
                                     ' Min_Criteria prints as 0.5.
                                     Assert.Equal({"R1 CG1 P1 S1 0.5"}, Project.DB.GetRecordList($"SELECT RegGroup, CritGroup, PCode, Station_ID, Min_Criteria FROM {Project.FullTableName(clsProject.enumTableTypes.Criteria)}").Select(Function(r) $"{r(0)} {r(1)} {r(2)} {r(3)} {r(4)}"))
                                     Assert.Equal({"T1 M1 G1"}, Project.DB.GetRecordList($"SELECT Temp_DB_Name, Master_DB_Name, TableGroup FROM {Project.FullTableName(clsProject.enumTableTypes.Tracking)}").Select(Function(r) $"{r(0)} {r(1)} {r(2)}"))
                                     sup.Close()
                                 End Function)
    End Sub

    ''' <summary>Support Tables, Groups, Build...: a station added to a group in the Build Groups dialog is saved, and the group grid then shows it (job 17).</summary>
    <Fact>
    Public Sub SupportGroupsBuild_TheGroupGridShowsTheStationAdded()
        MainWindow.Run("BuildGrp", Async Function(f As frmMain)
                                       Await MainWindow.Until(Function() Project IsNot Nothing)
                                       Assert.True(Project.CreateAllSupportTables())
                                       Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID) VALUES ('S1'), ('S2')")
                                       ' Group G1 starts with S1 only, and S2 is available to be
                                       ' added.
                                       Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.StaGrp)} (StationGroup, Station_ID) VALUES ('G1', 'S1')")
                                       MainWindow.AnswerMessage(DialogResult.OK)      ' create the missing support tables
                                       MainWindow.Click(f.mnuFileOpenSupport)
                                       Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSupport)() IsNot Nothing)
                                       Dim sup = MainWindow.OpenForm(Of frmSupport)()
                                       ' Tab index 3 is the groups tab, whose grid Shown reads.
                                       sup.tabMain.SelectedIndex = 3
                                       ' Shown skips the new row and lists each row as group and
                                       ' station, for example "G1 S1".
                                       Dim Shown = Function() sup.dgStaGrp.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) $"{r.Cells("StationGroup").Value} {r.Cells("Station_ID").Value}").ToArray
                                       Await MainWindow.Until(Function() Shown().Length = 1, 20)
                                       MainWindow.Answer(Of frmSupportGroup)(Async Function(d)
                                                                                   ' The group's list is filled after the dialog opens,
                                                                                   ' so the test waits for S1 before adding S2.
                                                                                   Await MainWindow.Until(Function() d.lstGroup.Items.Contains("S1"), 20)
                                                                                   d.lstAvail.SelectedItem = "S2"
                                                                                   d.btnAdd.PerformClick()
                                                                                   d.btnOK.PerformClick()
                                                                                   ' Both OK and Cancel are pressed. The database check
                                                                                   ' after the build shows whether the added S2 was
                                                                                   ' saved.
                                                                                   d.btnCancel.PerformClick()
                                                                               End Function)
                                       ' The Build click returns after the dialog closes. The
                                       ' saved group is then checked in the database at once.
                                       sup.btnBuild.PerformClick()
                                       Assert.Equal({"S1", "S2"}, Project.DB.GetRecordList($"SELECT Station_ID FROM {Project.FullTableName(clsProject.enumTableTypes.StaGrp)} WHERE StationGroup = 'G1' ORDER BY Station_ID").Select(Function(r) $"{r(0)}"))
                                       ' The grid catches up after the save, so the row count is
                                       ' polled before the rows are compared.
                                       Await MainWindow.Until(Function() Shown().Length = 2, 20)
                                       Assert.Equal({"G1 S1", "G1 S2"}, Shown())
                                       sup.Close()
                                   End Function)
    End Sub

    ''' <summary>Support Tables, Stations: the station group filter set to a group that no station of the Stations table names shows no station (job 17). PCodes, with WQX shown: the analytical methods are listed as "Context ~ ID ~ Name".</summary>
    <Fact>
    Public Sub SupportStations_AGroupThatNoStationNamesShowsNone()
        MainWindow.Run("GrpNone", Async Function(f As frmMain)
                                      Await MainWindow.Until(Function() Project IsNot Nothing)
                                      Assert.True(Project.CreateAllSupportTables())
                                      ' Two stations are stored, S1 and S2, so the unfiltered grid
                                      ' shows 2 rows.
                                      Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID) VALUES ('S1'), ('S2')")
                                      Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.WQXMethods)} (WQX_AnalyticalMethodIDContext, WQX_AnalyticalMethodID, WQX_AnalyticalMethodName) VALUES ('USEPA', '150.1', 'pH electrode')")
                                      ' WQX columns are switched on so that the PCodes grid
                                      ' carries the analytical-method column checked at the end.
                                      Project.WQXVisible = True
                                      Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.StaGrp)} (StationGroup, Station_ID) VALUES ('G1', 'S1')")
                                      ' SaveSetting writes the window's stored choice before the
                                      ' window opens, so the drop-down lists are shown no matter
                                      ' how an earlier run left them.
                                      SaveSetting("WRDB6", "frmSupport", "chkPCodeDropDown", "True")    ' the PCodes drop-down lists left shown (an earlier window may have saved them off)
                                      MainWindow.AnswerMessage(DialogResult.OK)      ' create the missing support tables
                                      MainWindow.Click(f.mnuFileOpenSupport)
                                      Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSupport)() IsNot Nothing)
                                      Dim sup = MainWindow.OpenForm(Of frmSupport)()
                                      Dim Shown = Function() sup.dgStations.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Count
                                      Await MainWindow.Until(Function() Shown() = 2, 20)
                                      ' as the user picks the group in the list
                                      sup.cboStationGrpFilter.SelectedItem = "G1"
                                      ' Setting SelectedItem in code does not raise
                                      ' SelectionChangeCommitted, so the protected
                                      ' OnSelectionChangeCommitted is invoked by reflection to run
                                      ' the filter as a user's pick would.
                                      GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(sup.cboStationGrpFilter, {EventArgs.Empty})
                                      ' With G1 chosen, the grid shows none of the two stations.
                                      Assert.Equal(0, Shown())
                                      sup.tabMain.SelectedIndex = 1
                                      ' The method's context, ID and name are joined with " ~ "
                                      ' into one item of the combo-box column.
                                      Assert.Contains("USEPA ~ 150.1 ~ pH electrode", CType(sup.dgPCodes.Columns("WQX_AnalyticalMethod_String"), DataGridViewComboBoxColumn).Items.Cast(Of String))
                                      sup.Close()
                                  End Function)
    End Sub

    ''' <summary>Support Tables, Tracking: a filter made with Filter... holds when Apply refreshes the tracking list (job 17).</summary>
    <Fact>
    Public Sub SupportTracking_AFilterHoldsThroughApply()
        MainWindow.Run("TrkFilter", Async Function(f As frmMain)
                                        Await MainWindow.Until(Function() Project IsNot Nothing)
                                        Assert.True(Project.CreateAllSupportTables())
                                        MainWindow.AnswerMessage(DialogResult.OK)      ' create the missing support tables
                                        ' The check with the queued OK answer is asserted true
                                        ' before Tracking rows are added.
                                        Assert.True(Await f.CheckSupportTablesExistAsync(f.prog))
                                        ' Two Tracking rows, T1 and T2, give the filter one row to
                                        ' keep and one to hide.
                                        Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Tracking)} (Temp_DB_Name, Master_DB_Name, TableGroup) VALUES ('T1', 'M1', 'G1'), ('T2', 'M1', 'G2')")
                                        MainWindow.Click(f.mnuFileOpenSupport)
                                        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSupport)() IsNot Nothing)
                                        Dim sup = MainWindow.OpenForm(Of frmSupport)()
                                        ' Tab index 6 is the Tracking tab, whose grid Shown reads.
                                        sup.tabMain.SelectedIndex = 6
                                        Dim Shown = Function() sup.dgTracking.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) $"{r.Cells("Temp_DB_Name").Value}").ToArray
                                        Await MainWindow.Until(Function() Shown().Length = 2, 20)
                                        MainWindow.Answer(Of frmFilter)(Sub(d)
                                                                            ' as the user types the filter and leaves the box
                                                                            d.txtFilterString.Text = "Temp_DB_Name = 'T1'"
                                                                            ' Setting Text does not raise Validated, so the
                                                                            ' protected OnValidated is invoked by reflection
                                                                            ' before Close. The filter text is taken up as if
                                                                            ' the user had left the box.
                                                                            GetType(Control).GetMethod("OnValidated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(d.txtFilterString, {EventArgs.Empty})
                                                                            d.btnClose.PerformClick()
                                                                        End Sub)
                                        sup.btnFilter.PerformClick()
                                        ' The filter shows T1 only.
                                        Assert.Equal({"T1"}, Shown())
                                        sup.btnApply.PerformClick()
                                        ' Apply refreshes the tracking list, and the same filter
                                        ' must still show T1 only.
                                        Assert.Equal({"T1"}, Shown())
                                        sup.Close()
                                    End Function)
    End Sub

    ''' <summary>The tables selected in the DB Explorer's list (File > Explore Database).</summary>
    Private Shared Sub PickTables(d As frmDBExplorer, ParamArray Names() As String)
        ' The selection is cleared first, so only the named tables end up selected. Each name is
        ' matched without regard to case. A name that is not listed gives -1, and SetSelected then
        ' throws.
        d.lstTables.ClearSelected()
        For Each n In Names
            d.lstTables.SetSelected(d.lstTables.Items.Cast(Of String).ToList.FindIndex(Function(x) x.Equals(n, StringComparison.OrdinalIgnoreCase)), True)
        Next
    End Sub

    ''' <summary>File > Explore Database, body run on the explorer (a modal dialog), which then closes.</summary>
    Private Shared Sub InExplorer(f As frmMain, body As Func(Of frmDBExplorer, Task))
        ' Done is captured by the posted handler and becomes true only after body has run to its
        ' end.
        Dim Done As Boolean = False
        ' The body is posted with BeginInvoke, so it runs once the explorer is showing and can
        ' await while the modal dialog runs.
        MainWindow.Answer(Of frmDBExplorer)(Sub(d) d.BeginInvoke(Async Sub()
                                                                   Await body(d)
                                                                   Done = True
                                                                   d.Close()
                                                               End Sub))
        MainWindow.Click(f.mnuFileExplore)
        ' The click returns only after the explorer closes, so Done shows that body finished
        ' rather than the dialog closing early.
        Assert.True(Done)
    End Sub

    ''' <summary>DB Explorer: Copy, Rename, Display Duplicates (SQL Server and the like only), Delete Records and Delete Tables (job 20).</summary>
    <Fact>
    Public Sub DBExplorer_CopyRenameDuplicatesAndDeletes()
        MainWindow.Run("Explore", Async Function(f As frmMain)
                                      ' W1 gets four records, two of which are identical S3 rows,
                                      ' so the copy has a duplicate in it.
                                      BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P2", #2020-01-02#, 2.5), ("S3", "P1", #2020-01-03#, 3.5), ("S3", "P1", #2020-01-03#, 3.5))
                                      Dim b = Await BrowserTests.OpenW1(f)
                                      InExplorer(f, Async Function(d)
                                                                                                   ' Copy Table W1 to W1_Copy
                                                                                                   PickTables(d, "W1")
                                                                                                   ' The input-box answer gives the copy's name before
                                                                                                   ' Copy is pressed.
                                                                                                   MainWindow.AnswerInputBox("Copy Table", "W1_Copy")
                                                                                                   d.btnCopy.PerformClick()
                                                                                                   ' The wait needs both the new table and a filled
                                                                                                   ' list, since the list reloads after the copy.
                                                                                                   Await MainWindow.Until(Function() Project.DB.TableExists("W1_Copy") AndAlso d.lstTables.Items.Count > 0, 20)
                                                                                                   ' All 4 rows are copied, the duplicate pair
                                                                                                   ' included.
                                                                                                   Await MainWindow.Until(Function() Count("1=1", "W1_Copy") = 4, 20)
                                                                                                   ' Rename it W9
                                                                                                   PickTables(d, "W1_Copy")
                                                                                                   ' The rename's input box is answered with W9.
                                                                                                   MainWindow.AnswerInputBox("Rename Table", "W9")
                                                                                                   d.btnRename.PerformClick()
                                                                                                   ' The rename must both create W9 and remove W1_Copy.
                                                                                                   Await MainWindow.Until(Function() Project.DB.TableExists("W9") AndAlso Not Project.DB.TableExists("W1_Copy"), 20)
                                                                                                   ' Display Duplicates: not on SQLite (the program's own message)
                                                                                                   PickTables(d, "W9")
                                                                                                   ' On this SQLite project Display Duplicates only
                                                                                                   ' shows the program's message.
                                                                                                   d.btnDisplayDups.PerformClick()
                                                                                                   Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("not available for this type of data provider")), 20)
                                                                                                   ' Delete Records of W1 where Station_ID = 'S2'
                                                                                                   PickTables(d, "W1")
                                                                                                   ' Delete Records opens frmChangeRecords from the
                                                                                                   ' explorer, and it is answered the way the first
                                                                                                   ' test answers Delete.
                                                                                                   MainWindow.Answer(Of frmChangeRecords)(Sub(x) x.BeginInvoke(Async Sub()
                                                                                                                                                                  x.optNewSelection.Checked = True
                                                                                                                                                                  SetCell(x, "Station_ID", "Where", "= 'S2'")
                                                                                                                                                                  MainWindow.AnswerMessage(DialogResult.Yes)
                                                                                                                                                                  x.btnOK.PerformClick()
                                                                                                                                                                  Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("1 records were deleted")), 20)
                                                                                                                                                                  x.Close()
                                                                                                                                                              End Sub))
                                                                                                   d.btnDeleteRecords.PerformClick()
                                                                                                   ' W1 drops from 4 rows to 3.
                                                                                                   Await MainWindow.Until(Function() Count("1=1") = 3, 20)
                                                                                                   ' Delete Tables W9
                                                                                                   PickTables(d, "W9")
                                                                                                   ' The OK answer confirms the table delete.
                                                                                                   MainWindow.AnswerMessage(DialogResult.OK)
                                                                                                   d.btnDelete.PerformClick()
                                                                                                   ' W9 must be gone from both the database and the
                                                                                                   ' explorer's list.
                                                                                                   Await MainWindow.Until(Function() Not Project.DB.TableExists("W9") AndAlso Not d.lstTables.Items.Contains("W9"), 20)
                                                                                                   ' Only the selected table is deleted: W1 remains.
                                                                                                   Assert.True(Project.DB.TableExists("W1"))
                                                                                                   End Function)
                                  End Function)
    End Sub

    ''' <summary>DB Explorer: Rename of a table that no browser shows, with the selected data's browser open, opens no browser (job 20).</summary>
    <Fact>
    Public Sub DBExplorer_RenameOfATableNotOpen_OpensNoBrowser()
        MainWindow.Run("ExploreRen", Async Function(f As frmMain)
                                         BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5))
                                         Project.CreateTable(clsProject.enumTableTypes.Working, "W2")
                                         Await BrowserTests.OpenW1(f)
                                         ' A selection of W1 is made and opened as a Selected
                                         ' browser, so a browser of selected data is open during
                                         ' the rename.
                                         Assert.True(Await f.SelectDataAsync("SELECT * FROM W1", clsApplicationSettings.enumSelectOption.SelectActiveCreate, True, Nothing, Threading.CancellationToken.None))
                                         Await MainWindow.Until(Function() Application.OpenForms.OfType(Of frmBrowser).Any(Function(x) x.TableType = clsProject.enumTableTypes.Selected), 20)
                                         InExplorer(f, Async Function(d)
                                                           PickTables(d, "W2")
                                                           MainWindow.AnswerInputBox("Rename Table", "W8")
                                                           d.btnRename.PerformClick()
                                                           ' The rename is done when W8 exists and the list
                                                           ' shows it.
                                                           Await MainWindow.Until(Function() Project.DB.TableExists("W8") AndAlso d.lstTables.Items.Contains("W8"), 20)
                                                       End Function)
                                         ' No browser may show W8, since W2 had no open browser.
                                         Assert.DoesNotContain(Application.OpenForms.OfType(Of frmBrowser), Function(x) x.TableName = "W8")
                                     End Function)
    End Sub

    ''' <summary>DB Explorer: Compare Tables, Manage Indices, Compact/Repair and Create with AI (job 20).</summary>
    <Fact>
    Public Sub DBExplorer_CompareIndicesCompact()
        MainWindow.Run("Explore2", Async Function(f As frmMain)
                                       BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P2", #2020-01-02#, 2.5), ("S3", "P1", #2020-01-03#, 3.5))
                                       Project.CreateTable(clsProject.enumTableTypes.Working, "W2")
                                       ' W2 gets W1's records except S2: two of the three.
                                       Project.DB.ExecuteNonQuery("INSERT INTO W2 (Station_ID, PCode, Date_Time, Result) SELECT Station_ID, PCode, Date_Time, Result FROM W1 WHERE Station_ID <> 'S2'")
                                       Dim b = Await BrowserTests.OpenW1(f)
                                       InExplorer(f, Async Function(d)
                                                                                                    ' Compare Tables W1 and W2 (of the Working tables' list): the record of S2 is in W1 only
                                                                                                    d.cboTableType.SelectedItem = "Working Tables"
                                                                                                    ' The Working Tables list is chosen first, so that
                                                                                                    ' W1 and W2 are listed and can both be selected.
                                                                                                    PickTables(d, "W1", "W2")
                                                                                                    d.btnCompare.PerformClick()
                                                                                                    ' The message box's text is logged with a
                                                                                                    ' "MessageBox: Compare Tables" prefix, which the
                                                                                                    ' wait looks for.
                                                                                                    Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.StartsWith("MessageBox: Compare Tables")), 20)
                                                                                                    ' Worked: S2 is the one record of W1 missing from
                                                                                                    ' W2, and W2 has no record outside W1, so the counts
                                                                                                    ' are 1 and 0.
                                                                                                    Assert.Contains("1 records of W1 are not in W2." & vbCrLf & "0 records of W2 are not in W1.", MainWindow.Messages.Last)
                                                                                                    ' Manage Indices: Station_ID indexed
                                                                                                    PickTables(d, "W2")
                                                                                                    ' The field dialog's answer is queued before the
                                                                                                    ' Indices click that opens it. It checks Station_ID,
                                                                                                    ' found without regard to case, and closes with OK.
                                                                                                    MainWindow.Answer(Of frmSelectFields)(Sub(x)
                                                                                                                                              x.lstFields.SetItemChecked(x.lstFields.Items.Cast(Of String).ToList.FindIndex(Function(n) n.Equals("Station_ID", StringComparison.OrdinalIgnoreCase)), True)
                                                                                                                                              x.DialogResult = DialogResult.OK
                                                                                                                                          End Sub)
                                                                                                    ' The button is clicked only once enabled, after the
                                                                                                    ' explorer has settled on the new selection.
                                                                                                    Await MainWindow.Until(Function() d.btnIndices.Enabled, 20)
                                                                                                    d.btnIndices.PerformClick()
                                                                                                    ' The index list is read through GetIndexListAsync
                                                                                                    ' and its result, and it must include Station_ID.
                                                                                                    Await MainWindow.Until(Function() Project.DB.GetIndexListAsync("W2").Result.Contains("Station_ID", System.StringComparer.OrdinalIgnoreCase), 20)
                                                                                                    ' Compact/Repair: the user's report rows go first
                                                                                                    Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(clsProject.RptData)} (Station_ID, Owner) VALUES ('S1', '{ApplicationSettings.UserName}')")
                                                                                                    MainWindow.AnswerMessage(DialogResult.OK)
                                                                                                    Await MainWindow.Until(Function() d.btnCompact.Enabled, 20)
                                                                                                    d.btnCompact.PerformClick()
                                                                                                    ' The compact is finished when its button is enabled
                                                                                                    ' again and the report-data table is empty.
                                                                                                    Await MainWindow.Until(Function() d.btnCompact.Enabled AndAlso Count("1=1", Project.FullTableName(clsProject.RptData)) = 0, 20)
                                                                                                    ' W1's three records are kept through the compact.
                                                                                                    Assert.Equal(3, Count("1=1"))
                                                                                                    ' SQL Queries > Create with AI: the assistant closes without writing (no AI key set), so an earlier session's result is not offered
                                                                                                    IO.File.WriteAllText(IO.Path.Combine(WRDBPath(), "AIQuery.sqldb"), "SELECT 1")
                                                                                                    ' The SQL queries page holds the Create with AI
                                                                                                    ' button.
                                                                                                    d.TabControl1.SelectedTab = d.TabPage3
                                                                                                    d.btnCreateAI.PerformClick()
                                                                                                    End Function)
                                       ' Checked after the explorer closes: no message offered to
                                       ' replace the SQL string.
                                       Assert.DoesNotContain(MainWindow.Messages, Function(m) m.Contains("replace the SQL string"))
                                   End Function)
    End Sub

    ''' <summary>Open Alternate Data Table, for SQL Server and Oracle projects only, says so on a SQLite project (job 18).</summary>
    <Fact>
    Public Sub OpenAlternate_OnSQLite_SaysItNeedsAServer()
        MainWindow.Run("Alternate", Async Function(f As frmMain)
                                        BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5))
                                        Await BrowserTests.OpenW1(f)
                                        ' On SQLite the menu item shows the program's message
                                        ' instead of opening its dialog.
                                        MainWindow.Click(f.mnuFileOpenAlternate)
                                        Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("Because the current project is not using one of these database types")), 20)
                                        ' No Open Alternate form may be left open.
                                        Assert.Null(MainWindow.OpenForm(Of frmOpenAlternate)())
                                    End Function)
    End Sub

End Class
