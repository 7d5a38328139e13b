Imports WRDB.Data
Imports Xunit

' The Select menu's jobs from the main window: records of the active table picked into the selected-data view
' and shown in the Selected browser.
Public Class SelectTests

    ''' <summary>Support tables and a Working table Data1 of six records (two stations, two PCodes), opened in a browser.</summary>
    Friend Shared Async Function OpenDataTable(f As frmMain) As Task
        With modWRDB.Project
            Assert.True(.CreateAllSupportTables())
            Assert.True(.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
            For Each r In {("S1", "2020-01-01 10:00:00", "00300", 8.1), ("S1", "2020-02-01 10:00:00", "00300", 7.5), ("S1", "2020-03-01 10:00:00", "00010", 12.0),
                           ("S2", "2020-01-01 11:00:00", "00300", 6.0), ("S2", "2020-02-01 11:00:00", "00010", 15.5), ("S2", "2020-03-01 11:00:00", "00010", 18.0)}
                .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName("Data1")} (Station_ID, Date_Time, PCode, Result) VALUES ('{r.Item1}', '{r.Item2}', '{r.Item3}', {r.Item4})")
            Next
            For Each sta In {"S1", "S2", "S3"}
                .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID, Station_Name) VALUES ('{sta}', 'Station {sta}')")
            Next
            .UpdateTrackingRecord("Data1", HasBeenUpdated:=True)
        End With
        Assert.True(Await f.OpenDataTableAsync("Data1", Nothing))
    End Function

    ''' <summary>The Selected browser's record count, once it shows.</summary>
    Friend Shared Async Function SelectedRows() As Task(Of Integer)
        Await MainWindow.Until(Function() Application.OpenForms.OfType(Of frmBrowser).Any(Function(b) b.TableType = clsProject.enumTableTypes.Selected))
        Return CInt(modWRDB.Project.DB.ExecuteScalar($"SELECT COUNT(*) FROM {modWRDB.Project.DB.FullTableName(clsProject.SelectedView)}"))
    End Function

    ''' <summary>The selected view's record count, -1 while it is being made again.</summary>
    Private Shared Function SelectedCount() As Integer
        Try
            Return CInt(modWRDB.Project.DB.ExecuteScalar($"SELECT COUNT(*) FROM {modWRDB.Project.DB.FullTableName(clsProject.SelectedView)}"))
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>Text typed in a box of the query form, then the box left (its Validated handlers run).</summary>
    Private Shared Sub Type(txt As TextBox, s As String)
        txt.Text = s
        GetType(Control).GetMethod("OnValidated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(txt, {EventArgs.Empty})
    End Sub

    ''' <summary>Select > Advanced Query: the form opened from the menu, its boxes typed in.</summary>
    Private Shared Async Function OpenQuery(f As frmMain) As Task(Of frmQuery)
        Await OpenDataTable(f)
        MainWindow.Click(f.mnuSelectAdv)
        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmQuery)() IsNot Nothing)
        Dim q = MainWindow.OpenForm(Of frmQuery)()
        Assert.Equal("ALL", q.txtStationID.Text)
        Return q
    End Function

    ''' <summary>The advanced query form turns typed lists, wildcards and numbers into the SQL of the selection, and Execute selects the records.</summary>
    <Fact>
    Public Sub AdvancedQuery_BuildsTheSQLOfItsCriteriaAndSelects()
        MainWindow.Run("SelAdv", Async Function(f As frmMain)
                                     Dim q = Await OpenQuery(f)
                                     Type(q.txtStationID, "s1, s2")
                                     Assert.Equal("IN ('S1', 'S2')", q.txtStationID.Text)
                                     Type(q.txtPCode, "003*")
                                     Assert.Equal("LIKE '003%'", q.txtPCode.Text)
                                     Type(q.txtResult, "> 7")
                                     Dim SQL = q.BuildSQL()
                                     Assert.EndsWith($"FROM {modWRDB.Project.FullTableName("Data1")} Dta WHERE Dta.Station_ID IN ('S1', 'S2') AND Dta.PCode LIKE '003%' AND Dta.Result > 7", SQL)
                                     Type(q.txtPCode, "")
                                     Assert.Equal("ALL", q.txtPCode.Text)
                                     q.cboOption.SelectedIndex = 0
                                     q.btnExecute.PerformClick()
                                     Assert.Equal(5, Await SelectedRows())
                                     ' more than 1000 values (a list put in the box at once): IN groups of 1000 joined by OR, each naming the field; kept when the box is left again
                                     Type(q.txtStationID, String.Join(",", Enumerable.Repeat("x", 1000)) & ",s1")
                                     Assert.EndsWith("'X') OR IN ('S1'))", q.txtStationID.Text)
                                     Type(q.txtStationID, q.txtStationID.Text)
                                     Assert.Contains("WHERE (Dta.Station_ID IN ('X', 'X', ", q.BuildSQL())
                                     Assert.Contains("'X') OR Dta.Station_ID IN ('S1')) AND Dta.Result > 7", q.BuildSQL())
                                     q.btnExecute.PerformClick()
                                     Await MainWindow.Until(Function() SelectedCount() = 3)
                                 End Function)
    End Sub

    ''' <summary>The query assistant's options (value range, list, month and year, null, support-table picks) give the criterion put in the query form's box.</summary>
    <Fact>
    Public Sub QueryAssist_OptionsBuildTheirCriterion()
        MainWindow.Run("SelAssist", Async Function(f As frmMain)
                                        Dim q = Await OpenQuery(f)
                                        ' the assistant opened by a box's button (a modal dialog): once its panel shows, act fills it and OK closes it
                                        Dim Failed As Exception = Nothing
                                        Dim Assist = Function(btn As Button, box As TextBox, act As Action(Of frmQueryAssist)) As String
                                                         MainWindow.Answer(Of frmQueryAssist)(Async Sub(a)
                                                                                                  Await MainWindow.Until(Function() a.pnlSupport.Visible OrElse a.pnlValues.Visible)
                                                                                                  Try
                                                                                                      act(a)
                                                                                                  Catch ex As Exception
                                                                                                      Failed = ex
                                                                                                  End Try
                                                                                                  If a.pnlSupport.Visible Then a.btnOK.PerformClick() Else a.btnOK2.PerformClick()
                                                                                              End Sub)
                                                         btn.PerformClick()
                                                         If Failed IsNot Nothing Then Throw New Exception(Failed.Message, Failed)
                                                         Return box.Text
                                                     End Function
                                        Assert.Equal("BETWEEN 7 AND 9", Assist(q.btnResult, q.txtResult, Sub(a)
                                                                                                                   a.optRange.Checked = True
                                                                                                                   a.txt1.Text = "7" : a.txt2.Text = "9"
                                                                                                               End Sub))
                                        Assert.Equal("NOT BETWEEN 1 AND 2", Assist(q.btnResult, q.txtResult, Sub(a)
                                                                                                                       a.optNotRange.Checked = True
                                                                                                                       a.txt1.Text = "1" : a.txt2.Text = "2"
                                                                                                                   End Sub))
                                        q.chkMore.Checked = True    ' the other fields' boxes
                                        Assert.Equal("IN (1, 2.5)", Assist(q.btnDepthM, q.txtDepthM, Sub(a)
                                                                                                               a.optList.Checked = True
                                                                                                               a.txt1.Text = "1; 2.5"
                                                                                                           End Sub))
                                        Dim db = modWRDB.Project.DB
                                        Assert.Equal($"BETWEEN {db.SQLDateTime(#2/1/2020#)} AND {db.SQLDateTime(#2/29/2020 23:59:59#)}", Assist(q.btnDateTime, q.txtDateTime, Sub(a)
                                                                                                                                                                                  a.optMonthYear.Checked = True
                                                                                                                                                                                  a.txt1.Text = "2" : a.txt2.Text = "2020"
                                                                                                                                                                              End Sub))
                                        Assert.Equal("IS NULL", Assist(q.btnComment, q.txtComment, Sub(a) a.optNullStr.Checked = True))
                                        Assert.Equal("LIKE 'ab%c_'", Assist(q.btnOwner, q.txtOwner, Sub(a)
                                                                                                              a.optWildcardStr.Checked = True
                                                                                                              a.txt1.Text = "ab*c?"
                                                                                                          End Sub))
                                        ' a support list: the values picked from the Stations table
                                        ' a support list: the stations picked in the Stations table's grid
                                        Assert.Equal("IN ('S1', 'S2')", Assist(q.btnStationID, q.txtStationID, Sub(a)
                                                                                                                   For Each row As DataGridViewRow In a.dgSupport.Rows
                                                                                                                       row.Selected = {"S1", "S2"}.Contains(row.Cells("Station_ID").FormattedValue)
                                                                                                                   Next
                                                                                                                   a.btnAdd.PerformClick()
                                                                                                               End Sub))
                                        ' the valid values of one field (Validation table), then those of another
                                        db.ExecuteNonQuery($"INSERT INTO {modWRDB.Project.FullTableName(clsProject.enumTableTypes.Validation)} (Field_Name, Valid_Value) VALUES ('Units', 'mg/L'), ('Sample_Type', 'Grab')")
                                        Dim PickValid = Sub(a As frmQueryAssist, Value As String)
                                                            For Each row As DataGridViewRow In a.dgSupport.Rows
                                                                row.Selected = CStr(row.Cells("Valid_Value").FormattedValue) = Value
                                                            Next
                                                            a.btnAdd.PerformClick()
                                                            If a.lstSelected.Items.Count = 0 Then a.DialogResult = DialogResult.Cancel
                                                        End Sub
                                        Assert.Equal("= 'mg/L'", Assist(q.btnUnits, q.txtUnits, Sub(a) PickValid(a, "mg/L")))
                                        Assert.Equal("= 'Grab'", Assist(q.btnSampleType, q.txtSampleType, Sub(a) PickValid(a, "Grab")))
                                        q.txtUnits.Text = "ALL" : q.txtSampleType.Text = "ALL"
                                        q.txtResult.Text = "ALL" : q.txtDepthM.Text = "ALL" : q.txtComment.Text = "ALL" : q.txtOwner.Text = "ALL"
                                        q.btnExecute.PerformClick()
                                        Assert.Equal(2, Await SelectedRows())
                                    End Function)
    End Sub

    <Fact>
    Public Sub SelectAll_PutsEveryRecordInTheSelectedView()
        MainWindow.Run("SelAll", Async Function(f As frmMain)
                                     Await OpenDataTable(f)
                                     MainWindow.AnswerMessage(DialogResult.OK)
                                     MainWindow.Click(f.mnuSelectAll)
                                     Assert.Equal(6, Await SelectedRows())
                                 End Function)
    End Sub

    ''' <summary>
    ''' Select > Saved SQL Queries > Save Previous Query writes the last selection's query (a .sql file with its description);
    ''' the menu then lists it, and its item selects those records again on the active table.
    ''' </summary>
    <Fact>
    Public Sub SavedQuery_SavedFromThePreviousQuery_IsListedAndRunsFromItsMenuItem()
        MainWindow.Run("SelSaved", Async Function(f As frmMain)
                                       Dim q = Await OpenQuery(f)
                                       Type(q.txtStationID, "S1")
                                       q.btnExecute.PerformClick()
                                       Assert.Equal(3, Await SelectedRows())
                                       q.Close()
                                       Dim SavedFile = IO.Path.Combine(modWRDB.Project.PrivateDir(clsAIAssistant.enumAIType.SavedQuery), "Station S1.sql")
                                       MainWindow.AnswerFile(SavedFile)
                                       MainWindow.AnswerInputBox("Save Query", "Records of S1")
                                       MainWindow.Click(f.mnuSelectCreate)
                                       Await MainWindow.Until(Function() IO.File.Exists(SavedFile) AndAlso IO.File.ReadAllText(SavedFile).Contains("'S1'"))
                                       Assert.StartsWith("/* Records of S1 Created:", IO.File.ReadAllText(SavedFile))
                                       Await f.OpenDataTableAsync("Data1", Nothing)     ' Data1's window brought to the front again
                                       MainWindow.AnswerMessage(DialogResult.OK)
                                       MainWindow.Click(f.mnuSelectAll)
                                       Await MainWindow.Until(Function() SelectedCount() = 6)
                                       Await f.OpenDataTableAsync("Data1", Nothing)
                                       f.mnuSelectSaved.ShowDropDown()
                                       Dim item = f.mnuSelectSaved.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Station S1")
                                       f.mnuSelectSaved.HideDropDown()
                                       MainWindow.AnswerMessage(DialogResult.OK)
                                       MainWindow.Click(item)
                                       Await MainWindow.Until(Function() SelectedCount() = 3)
                                   End Function)
    End Sub

    ''' <summary>The station picker (a map of the project's stations) that btn opens: all stations boxed with the mouse, then Return Selected Stations.</summary>
    Private Shared Async Function PickAllOnMap(btn As Button) As Task
        ' (the GIS sample files can't be fetched here: its warning is closed with Cancel.) Posted: when that check ends at
        ' once, the click opens the modal map before it returns, and the drag below would wait for the map's close.
        btn.BeginInvoke(New MethodInvoker(AddressOf btn.PerformClick))
        Dim Map = (Await MapJobTests.MapShown()).GISMap     ' (a drag before the map's start has ended selects nothing)
        Dim Flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Map.GetType.GetMethod("OnMouseDown", Flags, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(Map, {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
        Map.GetType.GetMethod("OnMouseUp", Flags, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(Map, {New MouseEventArgs(MouseButtons.Left, 1, Map.Width - 2, Map.Height - 2, 0)})
        Await MainWindow.Until(Function() MainWindow.OpenForm(Of Gis.frmGIS)().btnSelect.Visible)
        MainWindow.OpenForm(Of Gis.frmGIS)().btnSelect.PerformClick()
    End Function

    ''' <summary>The GIS buttons of Advanced Query and Select Data Ranges (beside their station boxes) put the stations picked on the map in the station criterion.</summary>
    <Fact>
    Public Sub StationPicker_OfTheQueryForms_FillsTheirStationBox()
        MainWindow.Run("SelGIS", Async Function(f As frmMain)
                                     Dim q = Await OpenQuery(f)
                                     modWRDB.Project.DB.ExecuteNonQuery($"UPDATE {modWRDB.Project.FullTableName(clsProject.enumTableTypes.Stations)} SET Latitude = 33, Longitude = -84, Station_Type = 'River'")
                                     modWRDB.Project.DB.ExecuteNonQuery($"UPDATE {modWRDB.Project.FullTableName(clsProject.enumTableTypes.Stations)} SET Latitude = 34 WHERE Station_ID = 'S2'")
                                     ' the station box keeps its width beside the button (Mono gave the button's column the width of the boxes that span it)
                                     Assert.True(q.txtStationID.Width > 10 * q.btnGIS.Width, $"{q.txtStationID.Width} {q.btnGIS.Width}")
                                     Await PickAllOnMap(q.btnGIS)
                                     Await MainWindow.Until(Function() q.txtStationID.Text <> "ALL")
                                     Assert.Equal("IN ('S1', 'S2')", q.txtStationID.Text)     ' the stations of the table's data
                                     q.Close()
                                     MainWindow.Click(f.mnuSelectRng)
                                     Await MainWindow.Until(Function() If(MainWindow.OpenForm(Of frmRanges)()?.lstSta.Items.Count, 0) = 3)
                                     Dim r = MainWindow.OpenForm(Of frmRanges)()
                                     Assert.True(r.cboSta.Width > 2 * r.btnGIS.Width, $"{r.cboSta.Width} {r.btnGIS.Width}")
                                     r.lstSta.ClearSelected()
                                     Await PickAllOnMap(r.btnGIS)
                                     Await MainWindow.Until(Function() r.lstSta.SelectedItems.Count > 0)
                                     Assert.Equal({"S1", "S2"}, r.lstSta.SelectedItems.Cast(Of String).ToArray)
                                     r.Close()
                                 End Function)
    End Sub

    ''' <summary>
    ''' Select Data Ranges lists the stations and PCodes of the table (available values) and its dates under headings that
    ''' count the picked ones, which select their records. SQL Query lists the tables, fields, operators and values, checks the query, saves it and
    ''' selects its records.
    ''' </summary>
    <Fact>
    Public Sub SelectRangesAndSQLQuery_SelectTheRecordsPickedInTheirLists()
        MainWindow.Run("SelForms", Async Function(f As frmMain)
                                       Await OpenDataTable(f)
                                       MainWindow.Click(f.mnuSelectRng)
                                       Await MainWindow.Until(Function() If(MainWindow.OpenForm(Of frmRanges)()?.lstSta.Items.Count, 0) = 3)
                                       Dim r = MainWindow.OpenForm(Of frmRanges)()
                                       r.chkAvail.Checked = True
                                       Await MainWindow.Until(Function() r.lstPCode.Items.Count = 2 AndAlso r.lstSta.Items.Count = 2)
                                       Assert.Equal({#1/1/2020 10:00#, #3/1/2020 11:00#}, {r.dtStart.Value, r.dtEnd.Value})
                                       r.lstSta.SelectedItem = "S1"
                                       r.lstPCode.SelectedItem = "00300"
                                       ' the four headings, boxes in 3D, tall enough to draw their text (with the counts picked)
                                       Assert.All({r.lblSta, r.lblCCode, r.lblPCode, r.Label6}, Sub(l) Assert.True(l.ClientSize.Height >= l.Font.Height, $"{l.Text} {l.ClientSize.Height}"))
                                       Assert.Equal("Stations (1 selected): Parameter (1 selected):", $"{r.lblSta.Text} {r.lblPCode.Text}")
                                       r.dtStart.Value = #1/15/2020#
                                       Assert.Contains("WHERE Dta.Station_ID IN ('S1') AND Dta.PCode IN ('00300') AND Dta.Date_Time BETWEEN", r.BuildSQL())
                                       MainWindow.AnswerMessage(DialogResult.OK)
                                       r.btnExecute.PerformClick()
                                       Assert.Equal(1, Await SelectedRows())
                                       r.Close()

                                       Await f.OpenDataTableAsync("Data1", Nothing)
                                       MainWindow.Click(f.mnuSelectSQL)
                                       Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSQLQuery)() IsNot Nothing)
                                       Dim q = MainWindow.OpenForm(Of frmSQLQuery)()
                                       Assert.Equal({"Current Browser", "Stations"}, q.lstTables.Items.Cast(Of String).Take(2).ToArray)
                                       q.lstFields.SelectedItem = "Station_ID"
                                       Await MainWindow.Until(Function() q.cboCondition1.Items.Count = 3)
                                       q.lstOp.SelectedItem = "="
                                       q.cboCondition1.SelectedItem = "S2"
                                       Assert.EndsWith("WHERE Dta.Station_ID = 'S2'", q.txtSQL.Text.Replace(vbCrLf, " ").Replace(vbLf, " ").TrimEnd)
                                       Assert.Equal("Query syntax is valid", q.lnkSqlValid.Text)
                                       Dim SavedFile = IO.Path.Combine(modWRDB.Project.PrivateDir(clsAIAssistant.enumAIType.SavedQuery), "Station S2.sql")
                                       MainWindow.AnswerFile(SavedFile)
                                       MainWindow.AnswerInputBox("Save Query", "Records of S2")
                                       q.btnSave.PerformClick()
                                       Await MainWindow.Until(Function() IO.File.Exists(SavedFile) AndAlso IO.File.ReadAllText(SavedFile).Contains("'S2'"))
                                       MainWindow.AnswerMessage(DialogResult.OK)
                                       q.btnExecute.PerformClick()
                                       Await MainWindow.Until(Function() SelectedCount() = 3)
                                       q.Close()
                                   End Function)
    End Sub

    ''' <summary>Select From All Tables selects the records of every open Working table; Display Selected Data shows them again once their window is closed.</summary>
    <Fact>
    Public Sub SelectFromAllTables_TakesEveryOpenTable_AndDisplaySelectedDataShowsThem()
        MainWindow.Run("SelAllTbl", Async Function(f As frmMain)
                                        Await OpenDataTable(f)
                                        With modWRDB.Project
                                            Assert.True(.CreateTable(clsProject.enumTableTypes.Working, "Data2"))
                                            .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName("Data2")} (Station_ID, Date_Time, PCode, Result) VALUES ('S3', '2021-01-01 10:00:00', '00300', 9.5), ('S3', '2021-02-01 10:00:00', '00300', 9.0)")
                                            .UpdateTrackingRecord("Data2", HasBeenUpdated:=True)
                                        End With
                                        Assert.True(Await f.OpenDataTableAsync("Data2", Nothing))
                                        MainWindow.AnswerMessage(DialogResult.OK)
                                        MainWindow.Click(f.mnuSelectAllTbl)
                                        Assert.Equal(8, Await SelectedRows())
                                        Dim Selected = Function() Application.OpenForms.OfType(Of frmBrowser).FirstOrDefault(Function(b) b.TableType = clsProject.enumTableTypes.Selected)
                                        Selected().Close()
                                        Await MainWindow.Until(Function() Selected() Is Nothing)
                                        MainWindow.Click(f.mnuSelectDisplay)
                                        Await MainWindow.Until(Function() Selected() IsNot Nothing)
                                    End Function)
    End Sub

End Class
