' Each test runs inside MainWindow.Run with the same steps. MakeWorking builds Working table W1.
' OpenW1 opens it and waits for the browser grid. The test then queues answers to dialogs and
' message boxes, clicks a menu item, and polls MainWindow.Until until the grid or the database
' shows the expected state. Count queries the project database directly, so a check does not
' depend on what the grid happens to display. Answers are always queued before the click that
' raises their dialog.
Imports WRDB.Data
Imports Xunit

' The browser grid and the Edit menu's browser jobs (wrdb-jobs.md A.3, 17-49), run from the main window.
Public Class BrowserTests

    ''' <summary>A project with its support tables and a Working table W1 holding rows (Station, PCode, Date, Result) of the user.</summary>
    Friend Shared Sub MakeWorking(ParamArray Rows() As (Sta As String, PCode As String, D As Date, Result As Double))
        Project.CreateAllSupportTables()
        For Each t In {clsProject.enumTableTypes.Criteria, clsProject.enumTableTypes.Journal, clsProject.enumTableTypes.Tracking}
            Project.CreateTable(t, "")
        Next
        Project.CreateTable(clsProject.enumTableTypes.Working, "W1")
        For Each r In Rows
            ' Each tuple becomes one row, with the date written as text in yyyy-MM-dd HH:mm:ss
            ' form. For example, ("S1", "P1", #2020-01-01#, 1.5) stores '2020-01-01 00:00:00' and
            ' 1.5. Owner is set to the current user's name.
            Project.DB.ExecuteNonQuery($"INSERT INTO W1 (Station_ID, PCode, Date_Time, Result, Owner) VALUES ('{r.Sta}','{r.PCode}','{r.D:yyyy-MM-dd HH:mm:ss}',{r.Result},'{ApplicationSettings.UserName}')")
        Next
    End Sub

    ''' <summary>Opens W1 as File > Open Working Table ends (OpenDataTableAsync) and waits for its grid to fill.</summary>
    Friend Shared Async Function OpenW1(f As frmMain) As Task(Of frmBrowser)
        Await f.OpenDataTableAsync("W1", f.prog)
        ' The poll needs two things: a browser form must be open, and it must no longer be
        ' loading. Taking the form too early could hand back a grid with no rows yet. The 20 is
        ' the wait limit given to Until.
        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)() IsNot Nothing AndAlso Not MainWindow.OpenForm(Of frmBrowser)().IsLoading, 20)
        Return MainWindow.OpenForm(Of frmBrowser)()
    End Function

    ''' <summary>
    ''' Reads through the grid rather than the table, so tests see the value the virtual-mode grid
    ''' supplies for that row and column.
    ''' </summary>
    Private Shared Function Cell(b As frmBrowser, Row As Integer, Col As String) As Object
        Return b.dgBrowser.Rows(Row).Cells(Col).Value
    End Function

    <Fact>
    Public Sub Browser_ShowsTheRowsOfTheTable()
        MainWindow.Run("Browse", Async Function(f As frmMain)
                                     MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P2", #2020-01-02#, 2.5), ("S3", "P1", #2020-01-03#, 3.5))
                                     Dim b = Await OpenW1(f)
                                     Assert.True(b.dgBrowser.VirtualMode)
                                     Assert.Equal(3, b.dgBrowser.RowCount)
                                     ' Rows were inserted as S1, S2, S3 and no sort is set, so row
                                     ' index 1 is S2 and row index 2 holds 3.5.
                                     Assert.Equal("S2", CStr(Cell(b, 1, "Station_ID")))
                                     Assert.Equal(3.5, CDbl(Cell(b, 2, "Result")))
                                 End Function)
    End Sub

    ''' <summary>The attachment menu's Properties shows the size of a record's attachment.</summary>
    <Fact>
    Public Sub AttachmentProperties_ShowsItsSize()
        MainWindow.Run("BlobProp", Async Function(f As frmMain)
                                       MakeWorking(("S1", "P1", #2020-01-01#, 1.5))
                                       ' The hex literal is six bytes long, which is the 6 B the
                                       ' Properties message is expected to report.
                                       Project.DB.ExecuteNonQuery("UPDATE W1 SET Blob_Type = 'PDF', Blob = X'255044462D31'")
                                       Project.WRDB8Visible = True     ' (a project that shows the attachment column)
                                       Dim b = Await OpenW1(f)
                                       b.dgBrowser.CurrentCell = b.dgBrowser.Rows(0).Cells("Blob_Type")
                                       ' Queued before the click, so the Properties message box is
                                       ' answered with OK as soon as it appears.
                                       MainWindow.AnswerMessage(DialogResult.OK)
                                       MainWindow.Click(b.mnuBlobProperties)
                                       Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.StartsWith("MessageBox: Attachment Properties")), 20)
                                       ' The Until above only waits for the Properties message to
                                       ' be logged, so the size is checked in the last logged
                                       ' message.
                                       Assert.Contains("File Size: 6 B", MainWindow.Messages.Last)
                                   End Function)
    End Sub

    Friend Shared Function Count(Optional Where As String = "", Optional Table As String = "W1") As Integer
        ' An empty Where adds no clause. For example, Count("Result = 9.25") runs SELECT COUNT(*)
        ' FROM W1 WHERE Result = 9.25.
        Return CInt(Project.DB.ExecuteScalar($"SELECT COUNT(*) FROM {Table}{If(Where = "", "", " WHERE " & Where)}"))
    End Function

    ''' <summary>Edit in Grid, a cell edited in the grid, Append Record and Delete Selected Records (jobs 25-27).</summary>
    <Fact>
    Public Sub EditInGrid_WritesCellsAppendsAndDeletesRows()
        MainWindow.Run("GridEdit", Async Function(f As frmMain)
                                       MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P2", #2020-01-02#, 2.5))
                                       Dim b = Await OpenW1(f)
                                       MainWindow.Click(f.mnuEditGrid)
                                       ' Edit in Grid turns on the browser's AllowEditing; the
                                       ' Append Record item is only checked once that has
                                       ' happened.
                                       Await MainWindow.Until(Function() b.AllowEditing, 20)
                                       Assert.True(f.mnuEditAppendRecord.Available)
                                       ' a cell typed in the grid is written to its record
                                       Dim col = b.dgBrowser.Columns("Result").Index
                                       b.dgBrowser.CurrentCell = b.dgBrowser.Rows(1).Cells(col)
                                       ' The edit is committed by moving the current cell to
                                       ' another row. The test then polls the database, not the
                                       ' grid, to see that the value was written.
                                       b.dgBrowser.BeginEdit(False)
                                       b.dgBrowser.EditingControl.Text = "9.25"
                                       b.dgBrowser.CurrentCell = b.dgBrowser.Rows(0).Cells(col)
                                       Await MainWindow.Until(Function() Count("Result = 9.25") = 1, 20)
                                       ' Append Record
                                       MainWindow.Answer(Of frmAppendRecord)(Sub(d)
                                                                                   ' The first four text boxes in the dialog's layout
                                                                                   ' panel are taken in order as station, date/time,
                                                                                   ' PCode and result.
                                                                                   Dim boxes = d.Controls.OfType(Of TableLayoutPanel).First.Controls.OfType(Of TextBox).ToList
                                                                                   boxes(0).Text = "S9" : boxes(1).Text = "2021-05-01 10:00" : boxes(2).Text = "P9" : boxes(3).Text = "7"
                                                                                   d.AcceptButton.PerformClick()
                                                                               End Sub)
                                       MainWindow.Click(f.mnuEditAppendRecord)
                                       Await MainWindow.Until(Function() b.dgBrowser.RowCount = 3, 20)
                                       Assert.Equal(1, Count("Station_ID='S9' AND Result=7"))
                                       ' Delete Selected Records (whole rows)
                                       ' (a mouse click on the row header selects the row)
                                       Dim Header = b.dgBrowser.GetCellDisplayRectangle(-1, 0, False)
                                       ' Column index -1 is the row header, so this point lies
                                       ' inside row 0's header (S1). Because the protected mouse
                                       ' handlers are invoked through reflection, the grid selects
                                       ' the whole row just as a real click would.
                                       Dim Mouse As New MouseEventArgs(MouseButtons.Left, 1, Header.X + 5, Header.Y + 5, 0)
                                       For Each Handler In {"OnMouseDown", "OnMouseUp"}
                                           GetType(DataGridView).GetMethod(Handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(b.dgBrowser, {Mouse})
                                       Next
                                       MainWindow.Click(f.mnuEditDeleteRecord)
                                       Await MainWindow.Until(Function() b.dgBrowser.RowCount = 2, 20)
                                       Assert.Equal(0, Count("Station_ID='S1'"))
                                       ' Two rows remain: S2 and the appended S9.
                                       Assert.Equal(2, Count())
                                   End Function)
    End Sub

    ''' <summary>Sort, Filter / Clear Filter and Find (jobs 28-31).</summary>
    <Fact>
    Public Sub SortFilterFind_ChangeTheRowsShown()
        MainWindow.Run("SortFilter", Async Function(f As frmMain)
                                         MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P2", #2020-01-02#, 8.5), ("S3", "P1", #2020-01-03#, 3.5))
                                         Dim b = Await OpenW1(f)
                                         MainWindow.Answer(Of frmSort)(Sub(d)
                                                                           ' A descending sort on Result orders the values 1.5,
                                                                           ' 8.5 and 3.5 as S2 (8.5), S3 (3.5), S1 (1.5).
                                                                           d.lstAvailable.SelectedItem = "Result"
                                                                           d.btnAddDesc.PerformClick()
                                                                           d.btnOK.PerformClick()
                                                                       End Sub)
                                         MainWindow.Click(f.mnuEditSort)
                                         ' The test waits first for the sort field to be recorded
                                         ' and then for the grid's first row to change, since the
                                         ' sort is applied after the dialog closes.
                                         Await MainWindow.Until(Function() b.lstSortFields.Count = 1, 20)
                                         Await MainWindow.Until(Function() CStr(Cell(b, 0, "Station_ID")) = "S2", 20)
                                         Assert.Equal("S3", CStr(Cell(b, 1, "Station_ID")))
                                         MainWindow.Answer(Of frmQuery)(Sub(d)
                                                                            ' Filtering on PCode P1 leaves S1 and S3. The
                                                                            ' descending sort still holds, so S3 (3.5) comes
                                                                            ' first.
                                                                            d.txtPCode.Text = "= 'P1'"
                                                                            d.btnExecute.PerformClick()
                                                                        End Sub)
                                         MainWindow.Click(f.mnuEditFilter)
                                         Await MainWindow.Until(Function() b.dgBrowser.RowCount = 2, 20)
                                         Assert.Equal("S3", CStr(Cell(b, 0, "Station_ID")))
                                         MainWindow.Click(f.mnuEditFilterClear)
                                         ' Clear Filter brings back all three rows.
                                         Await MainWindow.Until(Function() b.dgBrowser.RowCount = 3, 20)
                                         MainWindow.Click(f.mnuEditFind)
                                         Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmFind)() IsNot Nothing, 20)
                                         Dim fnd = MainWindow.OpenForm(Of frmFind)()
                                         ' The first text box of the Find form takes the search
                                         ' text. AcceptButton runs the search, which moves the
                                         ' browser's current cell to the matching value.
                                         fnd.Controls.OfType(Of TextBox).First.Text = "S3"
                                         fnd.AcceptButton.PerformClick()
                                         Assert.Equal("S3", CStr(b.dgBrowser.CurrentCell.Value))
                                         fnd.Close()
                                     End Function)
    End Sub

    ''' <summary>Backup Table, Delete All Records, Restore Table and Display Record Count (jobs 33, 35, 40).</summary>
    <Fact>
    Public Sub BackupDeleteAllRestore_BringsTheRecordsBack()
        MainWindow.Run("Backup", Async Function(f As frmMain)
                                     MakeWorking(("S1", "P1", #2020-01-01#, 1.5), ("S2", "P2", #2020-01-02#, 8.5))
                                     Dim b = Await OpenW1(f)
                                     MainWindow.Click(f.mnuEditBackup)
                                     ' Backup Table writes W1.txt under the project's temp root;
                                     ' the file's presence marks the backup as done.
                                     Await MainWindow.Until(Function() IO.File.Exists(IO.Path.Combine(clsProject.TempPathRoot, "W1.txt")), 20)
                                     ' Two Yes answers are queued for the confirmation messages
                                     ' that Delete All Records raises.
                                     MainWindow.AnswerMessage(DialogResult.Yes)
                                     MainWindow.AnswerMessage(DialogResult.Yes)
                                     MainWindow.Click(f.mnuEditDeleteAll)
                                     ' Both the table and the grid must be empty before Restore is
                                     ' tried.
                                     Await MainWindow.Until(Function() Count() = 0 AndAlso b.dgBrowser.RowCount = 0, 20)
                                     ' This OK answers Restore Table's message box.
                                     MainWindow.AnswerMessage(DialogResult.OK)
                                     MainWindow.Click(f.mnuEditRestore)
                                     Await MainWindow.Until(Function() b.dgBrowser.RowCount = 2, 20)
                                     ' The restored rows keep their values, as S2's result of 8.5
                                     ' shows.
                                     Assert.Equal(1, Count("Station_ID='S2' AND Result=8.5"))
                                     MainWindow.Click(f.mnuEditCount)
                                     ' Display Record Count reports through a message, so the test
                                     ' waits for its text rather than reading a property.
                                     Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("(W1) contains a total of 2 record")), 20)
                                 End Function)
    End Sub

End Class
