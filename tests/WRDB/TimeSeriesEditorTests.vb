Imports WRDB.Data
Imports Xunit

' Edit > Edit as Time Series (job 43): frmTimeSeriesEditor on the selected records of a Working table.
Public Class TimeSeriesEditorTests

    Private Shared Function Count(Where As String) As Integer
        Return CInt(Project.DB.ExecuteScalar($"SELECT COUNT(*) FROM W1 WHERE {Where}"))
    End Function

    ''' <summary>An hourly series with one outlier (100 at 05:00) and a three-hour gap (10:00 to 13:00): Delete Outliers removes it, Interpolate Missing Values fills the gap on the line.</summary>
    <Fact>
    Public Sub TimeSeriesEditor_DeletesAnOutlierAndInterpolatesAGap()
        MainWindow.Run("TSEdit", Async Function(f As frmMain)
                                     Dim Rows As New List(Of (String, String, Date, Double))
                                     For h = 0 To 15
                                         If h >= 11 AndAlso h <= 12 Then Continue For
                                         Rows.Add(("S1", "P1", #2020-01-01#.AddHours(h), If(h = 5, 100, h)))
                                     Next
                                     BrowserTests.MakeWorking(Rows.ToArray)
                                     Await BrowserTests.OpenW1(f)
                                     MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                     ' (or, when an earlier selection of W1 is still current, its confirmation: continue)
                                     MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) d.BeginInvoke(Sub() d.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Append(c)).OfType(Of Button).First(Function(x) x.Text.StartsWith("Continue")).PerformClick()))
                                     MainWindow.Click(f.mnuEditTimeSeries)
                                     Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmTimeSeriesEditor)() IsNot Nothing, 20)
                                     Dim ts = MainWindow.OpenForm(Of frmTimeSeriesEditor)()
                                     Await MainWindow.Until(Function() ts.cboMonPCode.Text = "P1" AndAlso Not ts.lblRefreshing.Visible, 20)
                                     ' the graph shows the monitored series, on screen where its panel is
                                     Await MainWindow.Until(Function() ts.Zed.GraphPane.CurveList.FirstOrDefault?.Points.Count = 14, 20)
                                     Assert.Equal(ts.Zed.Parent.PointToScreen(ts.Zed.Location), ts.Zed.PointToScreen(Point.Empty))
                                     Await MainWindow.Until(Function() MainWindow.OpenForm(Of WRDB.Controls.frmInfoMsg)() Is Nothing, 20)    ' the form's note, closed with OK
                                     ' More Filters shown, then the station chosen again (its codes all "(Any..."): the monitoring filters are hidden again
                                     GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ts.lnkMonShow, {New LinkLabelLinkClickedEventArgs(ts.lnkMonShow.Links(0))})
                                     Assert.True(ts.cboMonCCode.Visible)
                                     GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ts.cboMonStationID, {EventArgs.Empty})
                                     Await MainWindow.Until(Function() Not ts.lblRefreshing.Visible, 20)
                                     Assert.False(ts.cboMonCCode.Visible)
                                     ' Delete Outliers between 0 and 50, permanently
                                     ts.txtOutlierMin.Text = "0" : ts.txtOutlierMax.Text = "50"
                                     ts.cboAction.SelectedIndex = 1
                                     ts.chkPermanentlyDeleteAdjust.Checked = True
                                     ts.btnApply.PerformClick()
                                     Await MainWindow.Until(Function() ts.lblNumSelected.Text.EndsWith("Adjusted") AndAlso ts.btnUpdate.Enabled, 20)
                                     ts.btnUpdate.PerformClick()
                                     Await MainWindow.Until(Function() Count("Result=100") = 0 AndAlso Not ts.btnUpdate.Enabled, 20)
                                     Assert.Equal(13, Count("1=1"))
                                     ' Interpolate Missing Values over gaps longer than 1 hour
                                     ts.cboAction.SelectedIndex = 5
                                     Assert.Equal("1", ts.txtOutlierMin.Text)
                                     MainWindow.Click(ts.tbSelectAll)
                                     ts.btnApply.PerformClick()
                                     Await MainWindow.Until(Function() ts.lblNumSelected.Text.EndsWith("Adjusted") AndAlso ts.btnUpdate.Enabled, 20)
                                     ts.btnUpdate.PerformClick()
                                     ' 05:00 (deleted) is filled too: from 4 to 6, and 11:00, 12:00 from 10 to 13
                                     Await MainWindow.Until(Function() Count("1=1") = 16, 20)
                                     Assert.Equal(1, Count("Result=5"))
                                     Assert.Equal(1, Count("Result=11"))
                                     Assert.Equal(1, Count("Result=12"))
                                     ts.Close()
                                 End Function)
    End Sub

    ''' <summary>Close closes the editor whatever the action: Delete Outliers, chosen and then restored on opening (its Min/Max boxes left empty), Delete Selected and Change QCode (the boxes hidden and empty).</summary>
    <Fact>
    Public Sub TimeSeriesEditor_ClosesWhateverTheAction()
        MainWindow.Run("TSClose", Async Function(f As frmMain)
                                      BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1), ("S1", "P1", #2020-01-01 01:00#, 2))
                                      Await BrowserTests.OpenW1(f)
                                      MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.DialogResult = DialogResult.OK)
                                      MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) d.BeginInvoke(Sub() d.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Append(c)).OfType(Of Button).First(Function(x) x.Text.StartsWith("Continue")).PerformClick()))
                                      For Each Action In {1, 1, 0, 2}
                                          MainWindow.Click(f.mnuEditTimeSeries)
                                          Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmTimeSeriesEditor)() IsNot Nothing, 20)
                                          Dim ts = MainWindow.OpenForm(Of frmTimeSeriesEditor)()
                                          Await MainWindow.Until(Function() ts.cboMonPCode.Text = "P1" AndAlso Not ts.lblRefreshing.Visible AndAlso MainWindow.OpenForm(Of WRDB.Controls.frmInfoMsg)() Is Nothing, 20)
                                          ts.cboAction.SelectedIndex = Action
                                          ts.btnClose.PerformClick()
                                          Await MainWindow.Until(Function() ts.IsDisposed, 10)
                                      Next
                                  End Function)
    End Sub

End Class
