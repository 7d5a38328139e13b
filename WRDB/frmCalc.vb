' Derives new records for a chosen output PCode and CCode from the records the current user has
' selected in the temporary data table, and writes them into a Working table inside a transaction.
' The Calculate button reads the input records and deletes or keeps existing output records with
' the same codes. It then dispatches on the calculation type index to one of five routines: an
' equation on one PCode, an equation on two PCodes matched by station and time, a daily or hourly
' average or total, a threshold filter, or a fitted sine curve. Each routine resets and fills the
' shared NumAdded counter, which the Calculate handler then writes to the journal. Calculation
' definitions can be saved to an ini file, restored from it, and run one after another in
' BatchMode.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports WRDB.Controls
Imports WRDB.Controls.modHelp
Imports WRDB.Data
Imports WRDB.Graph
Imports clsDB = WRDB.Data.clsProject

Public Class frmCalc

    ''' <summary>
    ''' Count of records inserted by the most recent calculation routine. Each routine sets it back
    ''' to zero, and btnCalc_Click reads it afterwards for the journal entry.
    ''' </summary>
    Private NumAdded As Integer = 0
    ''' <summary>
    ''' Saved-calculation file, opened in Shown and replaced in mnuCalcSelect_Click. Each section is
    ''' one named calculation whose keys are control names and whose values are control texts.
    ''' </summary>
    Private iniSaved As clsIniFile = Nothing
    ''' <summary>
    ''' True only while mnuCalcAll_Click is looping. In that mode btnCalc_Click deletes matching
    ''' output records without asking and leaves the form open, and CalcOnePCode commits without
    ''' asking for confirmation.
    ''' </summary>
    Private BatchMode As Boolean = False

    Private Sub frmCalc_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Persists the form's control values under the WRDB6 settings key, to be read back by
        ' GetControlValues in Load.
        Call SaveControlValues("WRDB6", Me)
        ' iniSaved stays Nothing if opening it in Shown failed, so it is saved only when it
        ' exists.
        If iniSaved IsNot Nothing Then iniSaved.Save()
    End Sub

    Private Sub frmCalc_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The input lists hold only PCodes that the current user has selected in the temporary
        ' data table. The output lists come from the project's PCode and CCode tables, with
        ' "(Create New)" added as an extra choice.
        Try

            'Populate input PCoes
            Project.FillPickList(cboPCodeIn, clsDB.TempData, "PCodes", "PCode", "Anal_Name", , , String.Format("WHERE Selected_By='{0}'", ApplicationSettings.UserName))
            Project.FillPickList(cboPCodeIn2, clsDB.TempData, "PCodes", "PCode", "Anal_Name", , , String.Format("WHERE Selected_By='{0}'", ApplicationSettings.UserName))

            'Populate output PCodes and add the (Create New) item
            Project.FillPickList(cboPCodeOut, , "PCodes", "PCode", "Anal_Name", "(Create New)")
            Project.FillPickList(cboCCodeOut, , "CCodes", "CCode", "CCode_Name", "(Create New)")

            'Populate working tables and create new working tables
            RefreshTableList(cboTableName)

            ' Runs after every list has been filled, so that the restored selections can match
            ' items that already exist.
            Call GetControlValues("WRDB6", Me)

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmCalc_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try
            'Open saved calcs
            Dim dir As String = TestNull(Project.SQLDirShared, MyDataPath())
            Dim f = GetSetting("WRDB6", "Settings", "SavedCalcs", Path.Combine(dir, "SavedCalcs.ini"))
            ' If the remembered file's folder no longer exists, the dialog falls back to
            ' SavedCalcs.ini in the default directory instead of failing to open.
            If My.Computer.FileSystem.DirectoryExists(Path.GetDirectoryName(f)) = False Then f = Path.Combine(dir, "SavedCalcs.ini")
            iniSaved = New clsIniFile(f, True)
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Validates the inputs, loads the source records, and handles existing output records. It then
    ''' runs the routine chosen by cboCalcType. Only when that routine returns True does it update
    ''' the table's tracking record, owner and journal, and open the table.
    ''' </summary>
    Private Sub btnCalc_Click(sender As Object, e As EventArgs) Handles btnCalc.Click

        Try
            ' The message timer is paused for the whole run, and the Finally block turns it back
            ' on even after the early Exit Sub returns.
            MainForm.MessageTimerEnabled = False

            ' The equation is required only while the equation panel is visible, which is for
            ' calculation types 0 and 1.
            If txtEquation.Visible And txtEquation.Text.Trim = "" Then
                WarningMsg("You must enter an equation!")
                Exit Sub
            End If

            MainForm.WriteProgress("Opening table", Windows.Forms.ProgressBarStyle.Marquee)

            'Open output table
            Dim pcode As String = Project.GetPickList(cboPCodeOut)
            Dim ccode As String = Project.GetPickList(cboCCodeOut)
            ' While "(Create New)" is still selected, no real code exists yet, so the new records
            ' would have no valid PCode or CCode.
            If pcode.StartsWith("(Create") Or ccode.StartsWith("(Create") Then
                WarningMsg("You must select a valid PCode and CCode before continuing.")
                Exit Sub
            End If

            'Open existing data
            MainForm.WriteProgress("Retrieving existing data", Windows.Forms.ProgressBarStyle.Marquee)
            Dim lstExistData As List(Of clsDataRecord) = Nothing
            Dim tbl As New clsDataTable(Project, clsDB.TempData)
            ' Reads the input PCode's records for this user, ordered by Date_Time. The averaging
            ' routine depends on that order to find consecutive records with the same day or hour.
            ' Single quotes are doubled so that they stay inside the SQL literal.
            lstExistData = tbl.SelectRecords(String.Format("PCode='{0}' AND Selected_By='{1}'", Project.GetPickList(cboPCodeIn).Replace("'", "''"), ApplicationSettings.UserName), "Date_Time")
            tbl.Close(, True)

            'Get another set of records with another PCode if data are to be derived
            'from not one but two different PCodes
            Dim lstExistData2 As List(Of clsDataRecord) = Nothing
            ' The second input set is loaded only for the two-PCode type. It is left unordered
            ' because records are matched by key, not by position.
            If cboCalcType.SelectedIndex = 1 Then
                Dim tbl2 As New clsDataTable(Project, clsDB.TempData)
                lstExistData2 = tbl2.SelectRecords(String.Format("PCode='{0}' AND Selected_By='{1}'", Project.GetPickList(cboPCodeIn2).Replace("'", "''"), ApplicationSettings.UserName))
                tbl2.Close(, True)
            End If

            'Open output table
            Dim strTableName As String = cboTableName.Text
            ' "(Current Table)", listed only when the active table is a Working table, maps
            ' to the active browser's table.
            If cboTableName.Text = "(Current Table)" Then strTableName = ActiveBrowser.FullTableName
            ' The tbl variable is reused, this time for the output table.
            tbl = New clsDataTable(Project, strTableName)

            MainForm.ProgressComplete()
            ' Count of output records that already carry the target PCode and CCode. It is used in
            ' the prompt and in the deletion journal entry.
            Dim Count As Integer = tbl.GetCount(String.Format("PCode='{0}' AND CCode='{1}'", pcode.Replace("'", "''"), ccode.Replace("'", "''")))
            Dim Deleted As Boolean = False

            'Offer to delete
            If BatchMode Then
                MainForm.WriteProgress("Deleting records", Windows.Forms.ProgressBarStyle.Marquee)
                tbl.DeleteRecords(String.Format("PCode='{0}' AND CCode='{1}'", pcode.Replace("'", "''"), ccode.Replace("'", "''")))
                Deleted = True
            Else
                If Count > 0 Then
                    ' Option0 deletes the matching records before the calculation and Option1
                    ' appends by doing nothing. Cancel leaves the handler before anything has been
                    ' written.
                    Select Case frmSelectOption.SelectOption(Me, "Calculate New Records",
                                                             StringFormat("WARNING! {0} records were found in the Working table ({3}) that have the specified PCode ({1}) and CCode ({2}). Before computing all values and adding them to the Working table, what do you want to do?", Count, pcode.Trim, ccode.Trim, strTableName),
                                                             "Use this option for remainder of session", New String() {"DELETE the existing records and REPLACE them with the new ones", "RETAIN the existing records and APPEND the new ones"})
                        Case frmSelectOption.enumResult.Option0
                            MainForm.WriteProgress("Deleting records", Windows.Forms.ProgressBarStyle.Marquee)
                            tbl.DeleteRecords(String.Format("PCode='{0}' AND CCode='{1}'", pcode.Replace("'", "''"), ccode.Replace("'", "''")))
                            Deleted = True
                        Case frmSelectOption.enumResult.Option1
                        Case frmSelectOption.enumResult.Canceled
                            Exit Sub
                    End Select
                End If
            End If

            ' The output table is closed here because each calculation routine opens its own
            ' instance and transaction.
            tbl.Close(, True)

            Dim Result As Boolean = False
            ' These indexes must stay in step with the panel switching in
            ' cboCalcType_SelectionChangeCommitted.
            Select Case cboCalcType.SelectedIndex
                Case 0
                    Result = CalcOnePCode(lstExistData, strTableName)
                Case 1
                    Result = CalcTwoPCodes(lstExistData, strTableName, lstExistData2)
                Case 2
                    Result = Calc_Avg_or_Total(lstExistData, strTableName)
                Case 3
                    Result = Calc_Filter(lstExistData, strTableName)
                Case 4
                    Result = Calc_Sine(lstExistData, strTableName)
            End Select

            ' A deletion is journaled even when the calculation that follows fails or is
            ' cancelled, because the deleted records are already gone.
            If Deleted Then frmJournal.AddJournalEntry(strTableName, frmJournal.enumJournalEntry.Calculate, Count, , "Delete before calculate")
            If Result Then
                ' The tracking record is given the table's new total record count.
                Project.UpdateTrackingRecord(strTableName, Project.GetRecordCount(strTableName, "", ""), True)
                Project.UpdateOwnerField(strTableName)
                frmJournal.AddJournalEntry(strTableName, frmJournal.enumJournalEntry.Calculate, NumAdded, , String.Format("Calculate: {0}", cboCalcType.Text))
                MainForm.OpenDataTable(strTableName)
                ' In batch mode the form stays open so that mnuCalcAll_Click can go on to the next
                ' saved calculation.
                If Not BatchMode Then Me.Close()
            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        Finally
            frmJournal.ClearJournalDescription()
            MainForm.ProgressComplete()
            MainForm.MessageTimerEnabled = True
        End Try


    End Sub
    ''' <summary>
    ''' Rewrites each input record in place as a new output record and inserts it. Because the list
    ''' is passed ByRef and its records are changed, the caller's list no longer holds the original
    ''' PCode values afterwards.
    ''' </summary>
    Private Function CalcOnePCode(ByRef lstExistData As List(Of clsDataRecord), TableName As String) As Boolean

        'Calculate new values for new PCode and CCode based on existing values in one other PCode
        Dim tbl As New clsDataTable(Project, TableName)
        ' Every insert shares one transaction, so the whole set is committed or rolled back
        ' together.
        tbl.BeginTransaction()

        Try
            NumAdded = 0
            MainForm.WriteProgress("Calculating new data...", Windows.Forms.ProgressBarStyle.Marquee)

            'Populate new records and insert
            For i = 0 To lstExistData.Count - 1

                With lstExistData(i)

                    ' Clearing RecID makes the insert create a new row instead of pointing at the
                    ' source record.
                    .RecID = Nothing
                    .PCode = Project.GetPickList(cboPCodeOut)
                    .CCode = Project.GetPickList(cboCCodeOut)
                    .RCode = ""
                    ' Each # in the equation text is replaced by the input value. For example,
                    ' "0.123 + 4.567 * #" with a value of 2 becomes "0.123 + 4.567 * 2", and that
                    ' text is what goes to the insert.
                    .Result = txtEquation.Text.Replace("#", .Result)
                    ' txt_KeyPress turns a typed period into the culture's decimal separator, and
                    ' this line turns it back. For example, under a comma culture "1,5" becomes
                    ' "1.5".
                    .Result = .Result.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")
                    .Validated = False
                    NumAdded += 1

                    ' A failed insert is treated as an invalid equation, and all rows added so far
                    ' are rolled back.
                    If tbl.InsertRecord(lstExistData(i)) = False Then
                        WarningMsgFmt("Unable to add record number {0}; the calculation has been aborted.\n\nCheck your equation for validity.", NumAdded)
                        tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
                        Return False
                    End If

                End With

                MainForm.WriteProgress(i, lstExistData.Count - 1, "Adding records")

            Next

            MainForm.ProgressComplete()

            ' Batch mode commits straight away. Otherwise the user confirms the total number of
            ' records before the commit.
            If BatchMode OrElse MessageBox.Show(StringFormat("Do you want to proceed to add a total of {0:N0} records to {1}?", NumAdded, TableName), "Calculate New Data", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                tbl.Close(clsDataTable.enumEndTransaction.Commit, True)
                ' When the output is the active browser's table, its edit time is reset after the
                ' commit.
                If tbl.TableName = ActiveTableName() Then ApplicationSettings.ResetEditTime()
            Else
                tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
                Return False
            End If
            Return True

        Catch ex As Exception
            frmError.ErrorMsg("Unable to add record; the calculation has been aborted. Check your equation for validity.\n\n", ex)
            tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
            Return False
        Finally
            ' Clears the progress display on every exit path, including the early returns.
            MainForm.ProgressComplete()
        End Try

    End Function
    ''' <summary>
    ''' Combines two PCodes in one equation. A record from the first set is used only when the
    ''' second set has a record with the same station and timestamp.
    ''' </summary>
    Private Function CalcTwoPCodes(ByRef lstExistData As List(Of clsDataRecord), ByVal TableName As String, ByRef lstExistData2 As List(Of clsDataRecord)) As Boolean

        Dim tbl As New clsDataTable(Project, TableName)
        tbl.BeginTransaction()

        Try
            NumAdded = 0
            MainForm.WriteProgress("Calculating new data...", Windows.Forms.ProgressBarStyle.Marquee)

            ' The key is StationID joined to the DateTime text and the value is the second PCode's
            ' result. If a station and time appear twice, the first value is kept.
            Dim dct As New Dictionary(Of String, Single)
            For i = 0 To lstExistData2.Count - 1
                With lstExistData2(i)
                    If dct.ContainsKey(.StationID & .DateTime) = False Then dct.Add(.StationID & .DateTime, CSng(.Result))
                End With
                MainForm.WriteProgress(i, lstExistData2.Count - 1, "Adding records")
            Next

            'Populate new records and insert
            For i = 0 To lstExistData.Count - 1

                With lstExistData(i)
                    Dim sngPCode2Result As Single
                    ' First-set records that have no partner are skipped. They are not counted in
                    ' NumAdded and do not stop the run.
                    If dct.TryGetValue(.StationID & .DateTime, sngPCode2Result) Then
                        .RecID = Nothing
                        .PCode = Project.GetPickList(cboPCodeOut)
                        .CCode = Project.GetPickList(cboCCodeOut)
                        .RCode = ""
                        ' # takes the first PCode's value and $ takes the second. For example,
                        ' "0.123 * # + 4.567 * $" with 2 and 3 becomes "0.123 * 2 + 4.567 * 3".
                        .Result = txtEquation.Text.Replace("#", .Result.ToString).Replace("$", sngPCode2Result.ToString)
                        .Result = .Result.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")
                        .Validated = False
                        NumAdded += 1
                        If Not tbl.InsertRecord(lstExistData(i)) Then
                            WarningMsgFmt("Unable to add record number {0}; the calculation has been aborted.\n\nCheck your equation for validity.", NumAdded)
                            tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
                            Return False
                        End If
                    End If

                End With

                MainForm.WriteProgress(i, lstExistData.Count - 1, "Adding records")
            Next

            MainForm.ProgressComplete()

            ' This confirmation is shown even in batch mode.
            If MessageBox.Show(StringFormat("Do you want to proceed to add a total of {0:N0} records to {1}?", NumAdded, TableName), "Calculate New Data", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                tbl.Close(clsDataTable.enumEndTransaction.Commit, True)
                If tbl.TableName = ActiveTableName() Then ApplicationSettings.ResetEditTime()
            Else
                tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
                Return False
            End If

            Return True

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
            tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
            Return False
        Finally
            MainForm.ProgressComplete()
        End Try

    End Function
    ''' <summary>
    ''' Collapses consecutive sorted records into one value per day or per hour, either an average
    ''' or a total. Each result is written over the last record of its group and inserted. Groups
    ''' that have fewer or more values than expected are listed for the user before the commit.
    ''' </summary>
    Private Function Calc_Avg_or_Total(ByRef lstExistData As List(Of clsDataRecord), TableName As String) As Boolean

        'Average values in shorter time steps
        Dim tbl As New clsDataTable(Project, TableName)
        tbl.BeginTransaction()

        Try
            NumAdded = 0

            'Scan through the existing data
            '1. Look for adjacent data on same date
            Dim count As Integer = 0
            Dim total As Double = 0
            Dim DataMissing As Integer = 0
            Dim msg As String = ""
            ' The first record starts the first group. Later groups start at the first record
            ' whose day, or whose day and hour, differs from the one before.
            Dim prevData As clsDataRecord = lstExistData(0)
            Dim i As Integer = 0
            ' cboConvert indexes 0 and 1 group by day and index 2 groups by hour. The expected
            ' group sizes are 24, 96 and 4, as given by the Choose call below.
            Dim SavedToTable As Boolean = (cboConvert.SelectedIndex <> 2) 'Daily
            ' cboOperation index 0 averages and any other index totals.
            Dim Average As Boolean = (cboOperation.SelectedIndex = 0)

            MainForm.WriteProgress("Averaging values...", Windows.Forms.ProgressBarStyle.Marquee)

            Do
                If SavedToTable Then
                    'Assumes values are hourly and get average for entire day
                    'and save as daily value
                    Do While i <= lstExistData.Count - 1 AndAlso CDate(lstExistData(i).DateTime).Date = CDate(prevData.DateTime).Date
                        total += lstExistData(i).Result
                        count += 1
                        i += 1
                    Loop
                Else
                    'Assumes values are 15-minute and get average for hour
                    'and save as hourly value
                    Do While i <= lstExistData.Count - 1 AndAlso CDate(lstExistData(i).DateTime).Date = CDate(prevData.DateTime).Date AndAlso CDate(lstExistData(i).DateTime).Hour = CDate(prevData.DateTime).Hour
                        total += lstExistData(i).Result
                        count += 1
                        i += 1
                    Loop
                End If

                ' The group's last record, at i - 1, is reused as the output record, so its
                ' station and other fields carry over.
                With lstExistData(i - 1)
                    .RecID = Nothing
                    If SavedToTable Then
                        ' Daily output for 3 Jan is stamped 3 Jan 12:00 when averaging, or 4 Jan
                        ' 00:00 when totalling.
                        .DateTime = CDate(lstExistData(i - 1).DateTime).Date.AddHours(IIf(Average, 12, 24))
                    Else
                        ' Hourly output for a group at 14:xx is stamped 14:30 when averaging, or
                        ' 15:00 when totalling.
                        .DateTime = CDate(lstExistData(i - 1).DateTime).Date.AddHours(lstExistData(i - 1).DateTime.Hour + IIf(Average, 0.5, 1))
                    End If
                    .PCode = Project.GetPickList(cboPCodeOut)
                    .CCode = Project.GetPickList(cboCCodeOut)
                    .RCode = ""
                    ' Rounded to three decimals. For example, 24 values summing to 120 give 5 when
                    ' averaged, or 120 as a total.
                    .Result = Math.Round(IIf(Average, total / count, total), 3)
                    .Validated = False
                    NumAdded += 1
                    If tbl.InsertRecord(lstExistData(i - 1)) = False Then
                        WarningMsgFmt("Unable to add record number {0}; the calculation has been aborted.\n\nCheck your equation for validity.", NumAdded)
                        Return False
                    End If
                End With

                ' A group whose size differs from the expected count, such as 22 hourly values in
                ' a day, is recorded as incomplete.
                If count <> Choose(cboConvert.SelectedIndex + 1, 24, 96, 4) Then
                    'Record days where value being computed is NOT based on a full set of values
                    If DataMissing > 20 Then
                        If Not msg.Contains("(Too") Then msg &= "(Too many to display)"
                    Else
                        If msg <> "" Then msg &= "; "
                        If SavedToTable Then
                            msg &= String.Format("{0:d} ({1})", lstExistData(i - 1).DateTime, count)
                        Else
                            msg &= String.Format("{0} ({1})", CDate(lstExistData(i - 1).DateTime).ToString(MyDateTimeFormat), count)
                        End If
                    End If
                    DataMissing += 1
                End If

                ' The loop ends once the group just written reached the last record.
                If i > lstExistData.Count - 1 Then Exit Do

                total = 0
                count = 0
                ' Totals are reset and the next group is keyed on the first record that has not
                ' been used yet.
                prevData = lstExistData(i)

                MainForm.WriteProgress(i - 1, lstExistData.Count - 1, "Adding records")

            Loop

            MainForm.ProgressComplete()

            Dim Msg2 As String = StringFormat("{0:N0} records will be added to your currently selected Working table.", NumAdded)
            ' The percentage is based on the number of output records. For example, 3 incomplete
            ' days out of 30 shows 10%.
            If DataMissing > 0 Then Msg2 &= StringFormat("\n\nNote: {0} {3} ({1:0}% of the total) had other than {4} values from which to compute the {5}. These dates (and the number of available values) were:\n\n{2}", DataMissing, DataMissing * 100 / NumAdded, msg, IIf(SavedToTable, "dates", "hours"), Choose(cboConvert.SelectedIndex + 1, 24, 96, 4), IIf(Average, "average", "total"))
            Msg2 &= StringFormat("\n\nDo you want to proceed with the operation?")
            If MessageBox.Show(Msg2, "Calculate New Data", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                tbl.Close(clsDataTable.enumEndTransaction.Commit, True)
                If tbl.TableName = ActiveTableName() Then ApplicationSettings.ResetEditTime()
            Else
                tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
                Return False
            End If

            Return True

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
            tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
            Return False
        Finally
            ' Runs on every path, including an early return after a failed insert, and uses the
            ' default end-transaction argument.
            tbl.Close(, True)
            MainForm.ProgressComplete()
        End Try

    End Function
    ''' <summary>
    ''' Passes each record through clsFilter, which decides whether the point is kept. Kept points
    ''' are inserted under the output codes. After the commit, a time-series graph compares the
    ''' input PCode with the filtered output.
    ''' </summary>
    Private Function Calc_Filter(ByRef lstExistData As List(Of clsDataRecord), TableName As String) As Boolean

        'Filter short-term data and remove unimportant data values in between them
        Dim tbl As New clsDataTable(Project, TableName)
        tbl.BeginTransaction()

        Try

            MainForm.WriteProgress("Filtering values...", Windows.Forms.ProgressBarStyle.Marquee)
            NumAdded = 0

            ' Val reads the leading number after the decimal separator has been changed to a
            ' period. Text that is not numeric gives 0.
            Dim threshDev As Single = Val(txtThreshDev.Text.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, "."))
            Dim filter As New clsFilter(threshDev)
            For i = 0 To lstExistData.Count - 1

                With lstExistData(i)
                    .RecID = Nothing
                    .PCode = Project.GetPickList(cboPCodeOut)
                    .CCode = Project.GetPickList(cboCCodeOut)
                    ' Only points for which FilterValue returns True are inserted and counted.
                    If filter.FilterValue(.DateTime, .Result) Then
                        If tbl.InsertRecord(lstExistData(i)) Then
                            NumAdded += 1
                        Else
                            WarningMsgFmt("Unable to add record number {0}; the calculation has been aborted.", NumAdded)
                            Return False
                        End If
                    End If

                    ' A False return from WriteProgress ends the routine and returns False.
                    If Not MainForm.WriteProgress(i - 1, lstExistData.Count - 1, "Filtering values...", , True) Then Return False

                    ' The final record is passed to LastFilterValue and inserted whatever
                    ' FilterValue decided. It is not added to NumAdded.
                    If i = lstExistData.Count - 1 Then
                        'Make sure last point gets added
                        filter.LastFilterValue(.DateTime, .Result)
                        tbl.InsertRecord(lstExistData(i))
                    End If

                End With

            Next

            MainForm.ProgressComplete()

            ' For example, 1000 inputs with 150 kept gives 850 filtered out, which is 85%.
            Dim NumFilteredOut As Integer = lstExistData.Count - NumAdded
            If WarningMsg(StringFormat("{0:N0} records will be added to your currently selected Working table; {1:N0} records were filtered out ({2:0}%).\n\nDo you want to proceed with the operation?", NumAdded, NumFilteredOut, NumFilteredOut * 100 / lstExistData.Count)) = DialogResult.OK Then
                tbl.Close(clsDataTable.enumEndTransaction.Commit, True)
                If tbl.TableName = ActiveTableName() Then ApplicationSettings.ResetEditTime()

                ' After the commit, a graph is opened with two series for the first record's
                ' station: the input PCode and the filtered output PCode. The output series is
                ' labelled with the threshold and the percentage removed.
                MainForm.SelectAll(False)

                Dim grf = New clsGraph
                Dim strUnits As String = FormatSQL(ApplicationSettings.GetKey(modSettings.enumKey.Units), True)
                grf.ShowGraph(Project.Name, clsDB.TempData, modGraph.enumGraphType.TimeSeries, True, strUnits)

                Dim strStationID As String = lstExistData(0).StationID
                grf.AddSeries(strStationID, Project.GetPickList(cboPCodeIn), True, False, "")
                grf.AddSeries(strStationID, Project.GetPickList(cboPCodeOut), False, True, StringFormat("Deviation Threshold: {0}%\n{1:0}% of values filtered out", threshDev, NumFilteredOut * 100 / lstExistData.Count).Replace(vbCr, vbCrLf))

                Return True
            Else
                tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
                Return False
            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
            tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
            Return False
        Finally
            tbl.Close(, True)
            MainForm.ProgressComplete()
        End Try

    End Function
    ''' <summary>
    ''' Fits a sine curve to the input series, then writes fitted values at a regular time step
    ''' across the input's date span, each shifted by ZValue * meanFlow. The curve parameters come
    ''' back through ComputeSineCurve's ByRef arguments.
    ''' </summary>
    Private Function Calc_Sine(ByRef lstExistData As List(Of clsDataRecord), TableName As String) As Boolean

        Dim tbl As New clsDataTable(Project, TableName)
        tbl.BeginTransaction()

        Try

            MainForm.WriteProgress("Computing sine curve...", Windows.Forms.ProgressBarStyle.Marquee)

            'Constuct x and y arrays for computing Excel-style sine curve
            Dim x(lstExistData.Count - 1) As Double
            Dim y(lstExistData.Count - 1) As Double
            For i = 0 To lstExistData.Count - 1
                ' x values are OLE Automation dates, which are days as doubles, so the period
                ' below is also measured in days.
                x(i) = CDate(lstExistData(i).DateTime).ToOADate
                y(i) = lstExistData(i).Result
            Next

            'Perform the conversion
            Dim FitName As String = ""
            ' The likely period in days, chosen by cboPeriod: 1, 7, 30 or 365.
            Dim Out_LikelyPeriod As Double = CDbl(Choose(cboPeriod.SelectedIndex + 1, 1, 7, 30, 365))
            Dim rc As Double
            Dim amp As Double
            Dim phaseHours As Double
            Dim meanFlow As Double

            ' If the fit fails, nothing is inserted and the routine returns False.
            If ComputeSineCurve(x, y, rc, amp, phaseHours, Out_LikelyPeriod, meanFlow, FitName) = False Then Return False

            'Set up a timestamp array
            Dim step_days As Integer = IIf(cboPeriod.SelectedIndex = 3, 24, 1)
            Dim date_from As Date = CDate(lstExistData(0).DateTime).Date
            ' The span runs from midnight of the first record's date to midnight of the day after
            ' the last record's date.
            Dim date_to As Date = CDate(lstExistData(lstExistData.Count - 1).DateTime).Date.AddDays(1)

            'Calculate values and save to table
            NumAdded = 0
            ' The argument is 1 minus the chosen percentage as a fraction. For example, 90 passes
            ' 0.1.
            Dim ZValue As Double = NormalInv(1 - Val(cboPercent.Text) / 100)
            Dim StationID As String = lstExistData(0).StationID
            Dim Agency As String = TestNull(lstExistData(0).Agency, "")
            Dim pcode As String = Project.GetPickList(cboPCodeOut)
            Dim ccode As String = Project.GetPickList(cboCCodeOut)
            Dim d As Date = date_from
            ' The end point is included. Data from 1 Jan to 2 Jan with an hourly step runs from 1
            ' Jan 00:00 to 3 Jan 00:00, which gives 49 records.
            Do While d <= date_to

                ' The angle is 2π over the period times the OLE date, plus phaseHours, and the
                ' result is rc plus amp times its sine.
                Dim Result As Double = rc + amp * Math.Sin((2 * Math.PI / Out_LikelyPeriod) * d.ToOADate + phaseHours)
                Result += ZValue * meanFlow

                'Add to table
                Dim r As New clsDataRecord(StationID, d, pcode, Math.Round(Result, 3), ccode, Nothing, Nothing, Nothing, Agency, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If tbl.InsertRecord(r) = False Then
                    WarningMsgFmt("Unable to add record number {0}; the calculation has been aborted.\n\nCheck your equation for validity.", NumAdded)
                    Return False
                End If
                NumAdded += 1

                d = d.AddHours(step_days)
                ' Progress is measured in elapsed hours of the span. A False return ends the
                ' routine and returns False.
                If MainForm.WriteProgress(d.Subtract(date_from).TotalHours, date_to.Subtract(date_from).TotalHours, "Saving computed data to table...", Windows.Forms.ProgressBarStyle.Continuous, True) = False Then Return False

            Loop

            If MessageBox.Show(StringFormat("Do you want to proceed to add {0} computed records to {1}?", NumAdded, TableName), "Calculate New Data", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                tbl.Close(clsDataTable.enumEndTransaction.Commit, True)
                If tbl.TableName = ActiveTableName() Then ApplicationSettings.ResetEditTime()
            Else
                tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
                Return False
            End If

            Return True

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
            tbl.Close(clsDataTable.enumEndTransaction.RollBack, True)
            Return False
        Finally
            tbl.Close(, True)
            MainForm.ProgressComplete()
        End Try

    End Function
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Shows the panel that belongs to the selected calculation type. The second PCode list appears
    ''' only for type 1. The index order must match the dispatch in btnCalc_Click.
    ''' </summary>
    Private Sub cboCalcType_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCalcType.SelectedIndexChanged
        Select Case cboCalcType.SelectedIndex
            Case 0
                pnlEquation.Visible = True
                lblPCodeIn2.Visible = False
                cboPCodeIn2.Visible = False
                lblPCodeIn.Text = "&PCode:"
                ' "\n" is changed to CRLF so the hint appears on its own line in the label.
                lblEquation.Text = "&Equation:\n(use # for placeholder; e.g., 0.123 + 4.567 * #)".Replace("\n", vbCrLf)
                pnlAverages.Visible = False
                pnlSine.Visible = False
                pnlFilter.Visible = False
            Case 1
                pnlEquation.Visible = True
                lblPCodeIn2.Visible = True
                cboPCodeIn2.Visible = True
                lblPCodeIn.Text = "&PCode 1:"
                lblEquation.Text = "&Equation:\n(use # and $ for placeholders 1 and 2; e.g., 0.123 * # + 4.567 * $)".Replace("\n", vbCrLf)
                pnlAverages.Visible = False
                pnlSine.Visible = False
                pnlFilter.Visible = False
            Case 2
                lblPCodeIn2.Visible = False
                cboPCodeIn2.Visible = False
                pnlEquation.Visible = False
                pnlAverages.Visible = True
                pnlSine.Visible = False
                pnlFilter.Visible = False
            Case 3
                lblPCodeIn2.Visible = False
                cboPCodeIn2.Visible = False
                pnlEquation.Visible = False
                pnlAverages.Visible = False
                pnlSine.Visible = False
                pnlFilter.Visible = True
            Case 4
                lblPCodeIn2.Visible = False
                cboPCodeIn2.Visible = False
                pnlEquation.Visible = False
                pnlAverages.Visible = False
                pnlSine.Visible = True
                pnlFilter.Visible = False
        End Select
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.FrmCalc)
    End Sub
    ''' <summary>
    ''' The list holds "(Current Table)" only when the active table is a Working table, then "(New
    ''' Table)", then the project's tables. It is Shared so that other forms can fill their own
    ''' combo boxes the same way.
    ''' </summary>
    Public Shared Sub RefreshTableList(ByRef cbo As ComboBox)
        With cbo.Items
            .Clear()
            If ActiveTableType() = clsProject.enumTableTypes.Working Then .Add("(Current Table)")
            .Add("(New Table)")
            .AddRange(Project.GetTableList().ToArray)
        End With
    End Sub
    ''' <summary>
    ''' Choosing "(New Table)" creates a Working table. An empty name from FileNewWorking puts the
    ''' selection back on the first item. Otherwise the list is rebuilt and the new table is
    ''' selected.
    ''' </summary>
    Public Shared Sub TableSelectionCommitted(ByRef cbo As ComboBox)
        With cbo
            If .Text = "(New Table)" Then
                Dim strResult As String = MainForm.FileNewWorking()
                If strResult = "" Then
                    .SelectedIndex = 0
                Else
                    RefreshTableList(cbo)
                    .Text = strResult
                End If
            End If

        End With
    End Sub

    Private Sub cboTableName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTableName.SelectionChangeCommitted
        TableSelectionCommitted(cboTableName)
    End Sub
    ''' <summary>
    ''' Adds a new PCode when "(Create New)" is chosen. The entry is upper-cased and limited to 10
    ''' characters, and duplicates are rejected. A rejected entry leaves "(Create New)" selected,
    ''' which btnCalc_Click will not accept.
    ''' </summary>
    Public Shared Sub PCodeSelectionCommitted(ByRef cbo As ComboBox)
        With cbo
            If .Text = "(Create New)" Then
                Dim strResult As String = InputBox("Enter the new PCode you wish to add (later you can edit the Support table to add the analysis name and other fields):", "Create New PCode", "").ToUpper
                If strResult = "" Then
                    .SelectedIndex = 0
                ElseIf strResult.Length > 10 Then
                    WarningMsg("The PCode must be no more than 10 characters.")
                ElseIf Project.DB.GetRecordList("PCodes", "PCode").Contains(strResult) Then
                    WarningMsg("The PCode you entered already exists.")
                Else
                    ' Inserts only the code. The analysis name stays empty until the Support table
                    ' is edited.
                    Project.DB.ExecuteNonQuery(String.Format("INSERT INTO {0} (PCode) VALUES ('{1}')", Project.FullTableName(Data.clsProject.enumTableTypes.PCodes), strResult.Replace("'", "''")))
                    Project.DB.UpdateRecordTimeStamp("PCodes", String.Format("WHERE PCode='{0}'", strResult.Replace("'", "''")))
                    ' Refilling the list with strResult as the last argument selects the newly
                    ' added code.
                    Project.FillPickList(cbo, , "PCodes", "PCode", "Anal_Name", "(Create New)", strResult)
                End If
            End If
        End With
    End Sub
    Private Sub cboPCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPCodeOut.SelectionChangeCommitted
        PCodeSelectionCommitted(cboPCodeOut)
    End Sub

    ''' <summary>
    ''' Works like PCodeSelectionCommitted, but for CCodes with a limit of 3 characters.
    ''' </summary>
    Public Shared Sub CCodeSelectionCommitted(ByRef cbo As ComboBox)
        With cbo
            If .Text = "(Create New)" Then
                Dim strResult As String = InputBox("Enter the new CCode you wish to add (later you can edit the Support table to add the CCode name and description):", "Create New CCode", "").ToUpper
                If strResult = "" Then
                    .SelectedIndex = 0
                ElseIf strResult.Length > 3 Then
                    WarningMsg("The CCode must be no more than 3 characters.")
                ElseIf Project.DB.GetRecordList("CCodes", "CCode").Contains(strResult) Then
                    WarningMsg("The CCode you entered already exists.")
                Else
                    Project.DB.ExecuteNonQuery(String.Format("INSERT INTO {0} (CCode) VALUES ('{1}')", Project.FullTableName(Data.clsProject.enumTableTypes.CCodes), strResult.Replace("'", "''")))
                    Project.FillPickList(cbo, , "CCodes", "CCode", "CCode_Name", "(Create New)", strResult)
                End If
            End If
        End With
    End Sub

    Private Sub cboCCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCCodeOut.SelectionChangeCommitted
        CCodeSelectionCommitted(cboCCodeOut)
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub

    Private Sub btnSaved_Click(sender As Object, e As EventArgs) Handles btnSaved.Click
        ' Opens the saved-calculations menu at the centre of the button.
        mnuSaved.Show(btnSaved, btnSaved.Width / 2, btnSaved.Height / 2)
    End Sub

    Private Sub mnuSaved_Opening(sender As Object, e As CancelEventArgs) Handles mnuSaved.Opening
        ' The first seven menu items are fixed commands. Items from index 7 onward are rebuilt on
        ' every opening from the ini file's section names.
        For i As Integer = mnuSaved.Items.Count - 1 To 7 Step -1
            mnuSaved.Items.RemoveAt(i)
        Next
        For Each strItem As String In iniSaved.GetSectionNames()
            mnuSaved.Items.Add(strItem)
        Next
        ' The select-file item's tooltip shows which configuration file is in use.
        mnuCalcSelect.ToolTipText = Path.GetFileName(iniSaved.FileName)
    End Sub

    ''' <summary>
    ''' Stores each input control's text under its control name in a section named for the
    ''' calculation. Restore reads the same keys, so the two lists must be changed together.
    ''' </summary>
    Private Sub mnuCalcSave_Click(sender As Object, e As EventArgs) Handles mnuCalcSave.Click
        Dim strName As String = InputBox("Enter the name to be assigned to this saved calculation defined by the inputs currently on the form:", "Save New Calculation")
        If strName = "" Then Exit Sub
        ' An existing name is overwritten only after the user confirms.
        If iniSaved.GetSectionNames().Contains(strName) AndAlso WarningMsg("A calculation with this name already exists; do you want to overwrite its definition?", "", Nothing, False, "Save Calculation") = DialogResult.Cancel Then Exit Sub

        With cboCalcType
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With cboPCodeIn
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With cboPCodeIn2
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With txtEquation
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With cboPeriod
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With cboPercent
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With cboPCodeOut
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With cboCCodeOut
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With cboTableName
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With cboConvert
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With cboOperation
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        With txtThreshDev
            iniSaved.SetKeyText(strName, .Name, .Text, "alwayscreate")
        End With
        ' Saved at once, so the definition is kept even if the form is not closed normally.
        iniSaved.Save()
    End Sub

    Private Sub mnuCalcDelete_Click(sender As Object, e As EventArgs) Handles mnuCalcDelete.Click
        ' Lets the user pick several saved calculations and deletes their sections. The file is
        ' saved whether or not the dialog was confirmed.
        Dim frm As New frmList
        frm.ListBox1.Items.AddRange(iniSaved.GetSectionNames().ToArray)
        frm.ListBox1.SelectionMode = SelectionMode.MultiSimple
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            For Each strItem As String In frm.ListBox1.SelectedItems
                iniSaved.DeleteSection(strItem)
            Next
        End If
        frm.Dispose()
        frm = Nothing
        iniSaved.Save()
    End Sub

    ''' <summary>
    ''' Runs every saved calculation in file order. Each one is restored into the controls,
    ''' BatchMode is set, and the Calculate button is clicked. btnCalc_Click handles its own
    ''' exceptions, so a failing calculation does not stop the loop.
    ''' </summary>
    Private Sub mnuCalcAll_Click(sender As Object, e As EventArgs) Handles mnuCalcAll.Click
        Try
            If WarningMsg("This will perform all calculations as a single batch operation. Please note that all existing records in the output Working table(s) that have the specified PCodes and CCodes will be deleted first to prevent duplicates from being created.\n\nDo you want to continue?", , , , "Calculate All") = DialogResult.Cancel Then Exit Sub
            For Each strItem As String In iniSaved.GetSectionNames()
                Restore(strItem)
                BatchMode = True
                btnCalc.PerformClick()
            Next
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        Finally
            ' Resets BatchMode on every path so that later interactive runs ask their usual
            ' questions again.
            BatchMode = False
        End Try
    End Sub

    Private Sub mnuSaved_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuSaved.ItemClicked
        ' Only items at index 7 or higher are saved calculations. Clicks on the fixed commands go
        ' to their own handlers.
        If mnuSaved.Items.IndexOf(e.ClickedItem) >= 7 Then Restore(e.ClickedItem.Text)
    End Sub
    ''' <summary>
    ''' Restores the calculation type first, because setting its text changes the selected index and
    ''' raises the handler that shows the matching panel. Setting text in code does not raise
    ''' SelectionChangeCommitted, so the "(Create New)" and "(New Table)" handlers do not run here.
    ''' </summary>
    Private Sub Restore(SectionName As String)
        With cboCalcType
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboPCodeIn
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboPCodeIn2
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With txtEquation
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboPeriod
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboPercent
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboPCodeOut
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboCCodeOut
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboTableName
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboConvert
            ' If a key is missing, these last three controls keep their current text, whereas the
            ' earlier controls are cleared.
            .Text = iniSaved.GetKeyText(SectionName, .Name, .Text)
        End With
        With cboOperation
            .Text = iniSaved.GetKeyText(SectionName, .Name, .Text)
        End With
        With txtThreshDev
            .Text = iniSaved.GetKeyText(SectionName, .Name, .Text)
        End With
    End Sub
    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEquation.KeyPress, txtThreshDev.KeyPress
        ' A typed period becomes the current culture's decimal separator. The calculation routines
        ' turn it back into a period before use.
        If e.KeyChar = "." Then e.KeyChar = CChar(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
    End Sub
    Private Sub mnuCalcSelect_Click(sender As Object, e As EventArgs) Handles mnuCalcSelect.Click
        ' CheckFileExists is False, so typing a new name selects a file that does not exist yet as
        ' a new configuration.
        Dim dlg As New OpenFileDialog With {.AddExtension = True, .CheckFileExists = False, .CheckPathExists = True, .DefaultExt = ".ini", .FileName = Path.GetFileName(iniSaved.FileName), .Filter = "Configuration File|*.ini", .InitialDirectory = Path.GetDirectoryName(iniSaved.FileName), .Multiselect = False, .Title = "Select or Create Saved Calculation Configuration File"}
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            iniSaved = New Data.clsIniFile(dlg.FileName, True)
            ' The choice is stored in settings so that Shown opens the same file next time.
            SaveSetting("WRDB6", "Settings", "SavedCalcs", dlg.FileName)
        End If
        dlg = Nothing
    End Sub
End Class
