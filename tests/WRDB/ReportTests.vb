Imports WRDB.Data
Imports Xunit

' The Reports menu's jobs from the main window, on the records selected from a Working table.
Public Class ReportTests

    ''' <summary>Data1 opened and all its records selected (Select > Use All Data).</summary>
    Friend Shared Async Function SelectAllData(f As frmMain) As Task
        Await SelectTests.OpenDataTable(f)
        MainWindow.AnswerMessage(DialogResult.OK)
        MainWindow.Click(f.mnuSelectAll)
        Assert.Equal(6, Await SelectTests.SelectedRows())
    End Function

    ''' <summary>The Confirm Selection question that a report asks first is answered "Continue".</summary>
    Friend Shared Sub ContinueWithSelection()
        MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) DirectCast(d.Controls.Find("btn1", True)(0), Button).PerformClick())
    End Sub

    ''' <summary>Reports > Summarize by > Station & Parameter: one line a station and parameter, with its count, dates and results.</summary>
    <Fact>
    Public Sub SummaryByStationAndParameter_ShowsEachGroupsCountAndResults()
        MainWindow.Run("RptSum", Async Function(f As frmMain)
                                     Await SelectAllData(f)
                                     ContinueWithSelection()
                                     MainWindow.Click(f.mnuRptStaPCode)
                                     Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmReport)() IsNot Nothing)
                                     Dim rpt = MainWindow.OpenForm(Of frmReport)()
                                     Assert.Equal("Summary by Station and Parameter", rpt.Text)
                                     Dim Rows = rpt.dgBrowser.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
                                                Select(Function(r) String.Join(" ", From c In {"Station_ID", "PCode", "Num", "Min_Result", "Max_Result"} Select CStr(r.Cells(c).Value))).ToList
                                     Assert.Equal({"S1 00010 1 12 12", "S1 00300 2 7.5 8.1", "S2 00010 2 15.5 18", "S2 00300 1 6 6"}, Rows)
                                 End Function)
    End Sub

End Class
