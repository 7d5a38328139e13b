' Runs a Report Builder report end to end from the main window. The test adds stations and a Data1
' working table with four rows, then copies Results.rdl into the project's Report Builder folder.
' It then picks the Results item from the menu, answers the confirmation dialog ahead of time and
' polls until the reporting form shows two data grids. The rows left in the second grid must be
' the ones the report's default parameters select.
Imports System.IO
Imports WRDB.Data
Imports Xunit

''' <summary>Report Builder reports (Reports > Report Builder) from the main window.</summary>
Public Class ReportJobTests

    ''' <summary>
    ''' The report lives in a Reports folder one level above the test binaries, and GetFullPath
    ''' resolves the "..".
    ''' </summary>
    Private Shared ReadOnly RdlFile As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "Reports", "Results.rdl"))

    <Fact>
    Public Sub SavedRdlReport_OpensFromTheReportsMenuWithItsData()
        MainWindow.Run("RBReport", Async Function(f As frmMain)
                                       MapJobTests.AddStationsAndData()
                                       With modWRDB.Project
                                           ' the table the report's queries read (Results.rdl: Data1)
                                           Assert.True(.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
                                           ' The rows are chosen so the defaults (ST1, DO, since
                                           ' 2020) keep only one: the 2019 row is too early, the
                                           ' TEMP row has the wrong code and the ST2 row is
                                           ' another station.
                                           For Each r In {("ST1", "2019-12-31", "DO", 1.0), ("ST1", "2020-01-02", "DO", 2.0), ("ST1", "2020-01-03", "TEMP", 20.0), ("ST2", "2020-01-05", "DO", 3.0)}
                                               ' The values are written into the SQL as literals,
                                               ' and each date gets a midnight time part.
                                               .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName("Data1")} (Station_ID, Date_Time, PCode, Result) VALUES ('{r.Item1}', '{r.Item2} 00:00:00', '{r.Item3}', {r.Item4})")
                                           Next
                                           ' Copying the report into this folder is what lets a
                                           ' Results item be found in the menu below; overwrite is
                                           ' on so a leftover copy from an earlier run is
                                           ' replaced.
                                           Dim Folder = .PrivateDir(clsAIAssistant.enumAIType.ReportBuilder)
                                           Directory.CreateDirectory(Folder)
                                           File.Copy(RdlFile, Path.Combine(Folder, "Results.rdl"), True)
                                       End With
                                       Await MapJobTests.OpenAndSelectAll(f)

                                       ' The drop-down is shown before its items are searched and
                                       ' hidden again before the item is clicked.
                                       f.mnuRptRB.ShowDropDown()
                                       Dim item = f.mnuRptRB.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Results")
                                       f.mnuRptRB.HideDropDown()
                                       ' The answer is registered before the click because the
                                       ' confirmation dialog opens during it; btn1 chooses to
                                       ' continue.
                                       MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())   ' Confirm Selection: continue
                                       MainWindow.Click(item)
                                       ' The lambda finds the form again on each call because it
                                       ' may not exist yet, and it returns an empty array until it
                                       ' does.
                                       Dim Grids = Function() As DataGridView()
                                                       Dim frm = MainWindow.OpenForm(Of WRDB.Reports.frmReporting)()
                                                       If frm Is Nothing Then Return {}
                                                       Return frm.Controls.Find("ReportViewer", False)(0).Controls.Find("Tabs", False)(0).Controls.Cast(Of Control).SelectMany(Function(p) p.Controls.OfType(Of DataGridView)).ToArray()
                                                   End Function
                                       ' The test polls with a limit of 30 until both data-set
                                       ' grids are present.
                                       Await MainWindow.Until(Function() Grids().Length = 2, 30)
                                       ' The hidden parameters take the report's defaults: station ST1, DO since 2020.
                                       Dim Results = CType(Grids()(1).DataSource, DataTable)
                                       ' The columns follow the query's Station_ID, PCode, Result
                                       ' order, so the single ST1 DO row from 2020 reads "ST1 DO
                                       ' 2".
                                       Assert.Equal({"ST1 DO 2"}, Results.Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {r(1)} {r(2)}"))
                                       MainWindow.OpenForm(Of WRDB.Reports.frmReporting)().Close()
                                   End Function)
    End Sub

End Class
