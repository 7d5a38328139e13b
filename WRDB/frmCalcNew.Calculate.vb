' Derives a new parameter series from existing records and writes it to a destination table. The
' click handler first checks the equation and the output codes. It then loads the source records
' for the input PCode, plus a second PCode when the two-PCode type is chosen. Next it counts, and
' may delete, the output records that already match the output PCode and CCode. Finally it hands
' off to one of five calculation routines chosen by the calculation type. On success it updates
' tracking, owner and journal data, reopens the table and closes the form. Otherwise the button is
' re-enabled so the user can try again.
Imports System.IO
Imports WRDB.Data
Imports WRDB.Data.clsWRDBTable

Partial Public Class frmCalcNew
    Inherits System.Windows.Forms.Form

    Private Async Sub btnCalc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        ' Blocks a second click while the awaits run; each early exit and the failure path turn it
        ' back on.
        btnCalc.Enabled = False
        Dim bOK As Boolean = False
        ' The token from this source goes to every async database call and to the calculation
        ' routine, so one timeout covers the whole run.
        Using CancelEx As New CancellationTokenSourceEx(Cancellation)
            ' CommandTimeout is scaled by 1000 into milliseconds, so a timeout of 30 gives 30000
            ' ms.
            CancelEx.CancelAfter(Project.DB.CommandTimeout * 1000)

            ' The message timer stays paused for the whole run and is switched back on before each
            ' normal exit.
            MainForm.MessageTimerEnabled = False
            ' The equation is checked only while its box is visible; an empty or whitespace-only
            ' entry stops here.
            If txtEquation.Visible And txtEquation.Text.Trim = "" Then
                WarningMsg("You must enter an equation!")
                MainForm.MessageTimerEnabled = True
                btnCalc.Enabled = True
                Exit Sub
            Else
                Dim strPCodeOut As String = Project.GetPickList(cboPCodeOut)
                Dim strCCodeOut As String = Project.GetPickList(cboCCodeOut)
                Dim strPCodeIn As String = Project.GetPickList(cboPCodeIn)
                Dim strPCodeIn2 As String = Project.GetPickList(cboPCodeIn2)
                ' Entries starting with "(Create" are not usable codes, so either one on the
                ' output side stops the run.
                If strPCodeOut.StartsWith("(Create") Or strCCodeOut.StartsWith("(Create") Then
                    WarningMsg("You must select a valid PCode and CCode before continuing.")
                    MainForm.MessageTimerEnabled = True
                    btnCalc.Enabled = True
                    Exit Sub
                End If

                ' "<Null>" is stored as a null (clsWRDBTable's inserts), so it is matched with IS NULL.
                Dim CCodeWhere As String = If(strCCodeOut.ToUpper = "<NULL>", " IS NULL", $"='{strCCodeOut.Replace("'", "''")}'")
                Prog.Report(New clsProgress("Retrieving existing data", True))

                Dim FilterRecs As List(Of clsDataRecord) = Nothing
                Using DS As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, clsProject.SelectedData, CancelEx.Token)
                    ' Single quotes are doubled so the PCode stays a valid SQL literal, and
                    ' records come back ordered by Date_Time.
                    FilterRecs = Await DS.SelectRecordsAsync($"PCode='{strPCodeIn.Replace("'", "''")}'", "Date_Time", CancelEx.Token)
                    Await DS.CloseAsync(clsWRDBTable.enumEndTransaction.Rollback,, CancelEx.Token)
                End Using

                '=== load 2nd filter file (if necessary)
                Dim FilterRecs2 As List(Of clsDataRecord) = Nothing
                ' Index 1 is the two-PCode calculation; for every other type FilterRecs2 stays
                ' Nothing.
                If cboCalcType.SelectedIndex = 1 Then
                    Using DS As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, clsProject.SelectedData, CancelEx.Token)
                        FilterRecs2 = DS.SelectRecords($"PCode='{strPCodeIn2.Replace("'", "''")}'")
                    End Using
                End If

                ' The destination is read from the combo's text; the calculation routines receive
                ' this name rather than the table object opened below.
                Dim strDestTable As String = cboTableName.Text
                ' "(Current Table)" stands for the table shown in the active browser.
                If cboTableName.Text = "(Current Table)" Then
                    strDestTable = ActiveBrowser.FullTableName
                End If
                Using DestTable As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, strDestTable, CancelEx.Token)

                    Dim nExistingRecords As Integer
                    Prog.Report(Nothing)
                    ' The count is taken before any deletion, so it also serves as the number of
                    ' deleted records in the journal.
                    nExistingRecords = Await DestTable.GetCountAsync($"PCode='{strPCodeOut.Replace("'", "''")}' AND CCode{CCodeWhere}", CancelEx.Token)
                    Dim bDelete As Boolean = False
                    ' Batch mode deletes without asking.
                    If BatchMode Then
                        Prog.Report(New clsProgress("Deleting records"))
                        Await DestTable.DeleteRecordsAsync($"PCode='{strPCodeOut.Replace("'", "''")}' AND CCode{CCodeWhere}", CancelEx.Token)
                        bDelete = True
                    ElseIf nExistingRecords > 0 Then
                        ' Cancel stops before anything is calculated; the append choice falls
                        ' through and keeps the existing records. The timeout is held while the
                        ' dialog waits for the user.
                        CancelEx.CancelAfter(System.Threading.Timeout.Infinite)
                        Select Case frmSelectOption.SelectOption(Me, "Calculate New Records", $"WARNING! {nExistingRecords:N0} records were found in the Working table ({strDestTable}) that have the specified PCode ({strPCodeOut.Trim}) And CCode ({strCCodeOut.Trim}). Before computing all values And adding them to the Working table, what do you want to do?".ToFmt, "Use this option for remainder of session", "DELETE the existing records and REPLACE them with the new ones", "RETAIN the existing records and APPEND the new ones")
                            Case frmSelectOption.enumResult.Cancel
                                MainForm.MessageTimerEnabled = True
                                btnCalc.Enabled = True
                                Exit Sub
                            Case frmSelectOption.enumResult.Button1
                                Prog.Report(New clsProgress("Deleting records"))
                                Await DestTable.DeleteRecordsAsync($"PCode='{strPCodeOut.Replace("'", "''")}' AND CCode{CCodeWhere}", CancelEx.Token)
                                bDelete = True
                        End Select
                    End If
                    Await DestTable.CloseAsync(clsWRDBTable.enumEndTransaction.Rollback,, CancelEx.Token)

                    ' The timeout restarts at its full length after the dialog, so time spent
                    ' waiting on the user is not counted.
                    CancelEx.CancelAfter(Project.DB.CommandTimeout * 1000)

                    ' An index outside 0 to 4 runs no routine, which leaves bOK False and the form
                    ' open.
                    Select Case cboCalcType.SelectedIndex
                        Case 0 ' calculate new PCode based on equation with one PCode
                            bOK = Await CalcOnePCode(FilterRecs, strDestTable, Prog, CancelEx.Token)
                        Case 1 ' calculate new PCode based on equation with two PCodes
                            bOK = Await CalcTwoPCodes(FilterRecs, strDestTable, FilterRecs2, Prog, CancelEx.Token)
                        Case 2 ' calculate Average, Ave last xx years, Total last xx years
                            bOK = Await Calc_Avg_or_Total(FilterRecs, strDestTable, Prog, CancelEx.Token)
                        Case 3   ' calculate filter
                            bOK = Await Calc_Filter(FilterRecs, strDestTable, Prog, CancelEx.Token)
                        Case 4  ' calculates sine/cosine of wind direction based on magnitude pcode
                            bOK = Await Calc_Sine(FilterRecs, strDestTable, Prog, CancelEx.Token)
                    End Select

                    If bOK = True Then
                        If bDelete = True Then
                            ' The delete is journaled only when the calculation succeeds, using
                            ' the count taken before deletion.
                            frmJournal.AddJournalEntry(Project, strDestTable, frmJournal.enumJournalEntry.Calculate, nExistingRecords, , "Delete before calculate")
                        End If
                        ' The tracking record gets the table's full record count after the new
                        ' records are added.
                        Project.UpdateTrackingRecord(strDestTable, Project.GetRecordCount(strDestTable), True)
                        Await Project.UpdateOwnerFieldAsync(strDestTable)
                        ' NumAdded is read only after the routine has returned, and the entry is
                        ' labelled with the calculation type's text.
                        frmJournal.AddJournalEntry(Project, strDestTable, frmJournal.enumJournalEntry.Calculate, NumAdded, , $"Calculate: {cboCalcType.Text}")
                        Await MainForm.OpenDataTableAsync(strDestTable, Prog)
                    End If
                    ' The journal description is cleared whether or not the calculation succeeded.
                    frmJournal.ClearJournalDescription()
                    Prog.Report(Nothing)
                    MainForm.MessageTimerEnabled = True
                End Using
            End If
        End Using

        ' This runs after the cancellation source is disposed; the form closes only on success.
        If bOK = True Then
            Me.Close()
        Else
            btnCalc.Enabled = True
        End If

    End Sub

End Class
