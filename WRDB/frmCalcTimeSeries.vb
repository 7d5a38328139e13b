' Dialog that generates a synthetic time series from a mean, standard deviation and lag-one
' correlation, then writes it to a Working table. On load it fills the station, PCode, CCode and
' table pick lists and restores the last control values. btnCalc_Click checks the inputs and
' handles records that already exist with the same Station_ID/PCode/CCode. It then hands off to
' Calc_Synth, which generates and inserts every value inside one transaction. Calc_Synth sets the
' shared NumAdded field, and btnCalc_Click reads it afterwards for the journal. The shared
' *SelectionCommitted helpers deal with the "(New Table)" and "(Create New)" pick-list entries and
' are public so that other calculation forms can reuse them.
Imports WRDB.Data
Imports WRDB.Controls

Public Class frmCalcTimeSeries

    Private Sub frmCalc_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stores the current control values under the "WRDB6" key, so GetControlValues in
        ' frmCalc_Load can restore them the next time the form opens.
        SaveControlValues("WRDB6", Me)
        iniSaved.Save()
    End Sub
    ''' <summary>
    ''' Number of records Calc_Synth attempted to insert; it is reset at the start of each run and
    ''' used by btnCalc_Click as the journal's record count.
    ''' </summary>
    Private NumAdded As Integer = 0
    Private iniSaved As clsIniFile = Nothing

    Private Sub frmCalc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Saved calculations go in the project's shared SQL directory when it is set and
            ' exists, and otherwise in the per-user data directory.
            Dim sPath As String = TestNull(Project.SQLDirShared, MyDataPath)
            If Not My.Computer.FileSystem.DirectoryExists(sPath) Then
                sPath = MyDataPath()
            End If
            iniSaved = New clsIniFile(System.IO.Path.Combine(sPath, "SavedCalcs.ini"))
            Project.FillPickList(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)")
            Project.FillPickList(cboPCodeOut, "", "PCodes", "PCode", "Anal_Name", "(Create New)")
            Project.FillPickList(cboCCodeOut, "", "CCodes", "CCode", "CCode_Name", "(Create New)")
            RefreshTableList(cboTableName)
            ' Restored after the pick lists are filled, so saved selections can match items that
            ' now exist in the combo boxes.
            GetControlValues("WRDB6", Me)
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        Dim dMean As Double
        Dim dStdDev As Double
        Dim dLagOne As Double
        Dim dStart As Date
        Dim dEnd As Date
        Dim dTimeStep As Double
        Dim Out As clsDataTable = Nothing
        Try
            MainForm.MessageTimerEnabled = False
            'get all the parameters 
            ' The culture's decimal separator is read as ".", so "0,5" and "0.5" both give 0.5.
            Dim sSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            ' Val reads only the leading numeric part, so "12abc" gives 12; the IsNumeric checks
            ' below reject such text before it is used.
            dMean = Val(txtMean.Text.Replace(sSeparator, "."))
            dStdDev = Val(txtStdDev.Text.Replace(sSeparator, "."))
            dLagOne = Val(txtLagOne.Text.Replace(sSeparator, "."))
            dStart = dtStart.Value
            dEnd = dtEnd.Value
            dTimeStep = Val(txtTimeStep.Text.Replace(sSeparator, "."))
            Dim sStationID As String = Project.GetPickList(cboStationID)
            Dim sPCodeOut As String = Project.GetPickList(cboPCodeOut)
            Dim sCCodeOut As String = Project.GetPickList(cboCCodeOut)
            If Not (IsNumeric(txtMean.Text) And _
                    IsNumeric(txtStdDev.Text) And _
                    IsNumeric(txtLagOne.Text) And _
                    IsNumeric(txtTimeStep.Text)) Then
                WarningMsg("You must enter valid numbers for Mean, Standard Deviation, " & _
                           "Lag One Coefficient, and Time Step before continuing.")
                Exit Sub
            End If
            'valid mean, stdev and lagone
            If Not (IsNumeric(txtMean.Text) And _
                    IsNumeric(txtStdDev.Text) And _
                    IsNumeric(txtLagOne.Text) And _
                    IsNumeric(txtTimeStep.Text)) Then
                WarningMsg("You must enter valid numbers for Mean, Standard Deviation, " & _
                           "Lag One Coefficient, and Time Step before continuing.")
                Exit Sub
            End If
            ' TimeStep is in hours (Calc_Synth advances with AddHours), so a zero or negative step
            ' would never reach the end date.
            If dTimeStep <= 0 Then
                WarningMsg("You must enter a Time Step greater than zero before continuing.")
                Exit Sub
            End If
            If dEnd.Subtract(dStart).TotalHours <= 0 Then
                WarningMsg("You must enter a valid date range before continuing.")
                Exit Sub
            End If
            ' The "(Create New)" placeholders are still selected when the user cancels or is
            ' warned during the create prompt, so they must be rejected here.
            If sStationID.StartsWith("(Create") Or sPCodeOut.StartsWith("(Create") Or sCCodeOut.StartsWith("(Create") Then
                WarningMsg("You must select a valid Station ID, PCode and CCode before continuing.")
                Exit Sub
            End If
            Dim sTableOut As String = cboTableName.Text
            ' "(Current Table)", listed only when the active table is a Working table, sends
            ' results to the active browser's table.
            If cboTableName.Text = "(Current Table)" Then
                sTableOut = ActiveBrowser.FullTableName
            End If
            Out = New clsDataTable(Project, sTableOut)
            ' Single quotes are doubled for the SQL literal, and the "<Null>" pick-list entry is
            ' matched with IS NULL because "= NULL" never matches.
            Dim CCodeWhereClause As String = String.Format("='{0}'", sCCodeOut.Replace("'", "''"))
            If sCCodeOut = "<Null>" Then
                CCodeWhereClause = "IS NULL"
            End If
            Dim iNumDeleted As Integer = Out.GetCount(String.Format("Station_ID='{0}' AND PCode='{1}' AND CCode {2}", _
                                 sStationID.Replace("'", "''"), sPCodeOut.Replace("'", "''"), CCodeWhereClause))
            Dim DeletedExisting As Boolean = False
            ' Option1 deletes the matching records before calculating, Option2 appends to them,
            ' and Cancel leaves; the Finally block still closes Out and resets the progress and
            ' message timer.
            If iNumDeleted > 0 Then
                Select Case SelectOption(Me, "Calculate New Records", _
                                         StringFormat("WARNING! {0} records were found in the Working " & _
                                                     "table ({3}) that have the specified PCode ({1}) " & _
                                                     "and CCode ({2}). Before computing all values " & _
                                                     "and adding them to the Working table, what do " & _
                                                     "you want to do?", iNumDeleted, _
                                                     sPCodeOut.Trim, sCCodeOut.Trim, sTableOut), _
                                         "Use this option for remainder of session", _
                                         "DELETE the existing records and REPLACE them with the new ones", _
                                         "RETAIN the existing records and APPEND the new ones")
                    'Replace
                    Case frmSelectOption.enumResult.Option1
                        MainForm.WriteProgress("Deleting records", ProgressBarStyle.Marquee)
                        Out.DeleteRecords(String.Format("Station_ID='{0}' AND PCode='{1}' AND CCode {2}", _
                                          sStationID.Replace("'", "''"), sPCodeOut.Replace("'", "''"), CCodeWhereClause))
                        DeletedExisting = True
                    Case frmSelectOption.enumResult.Option2 'append
                    Case frmSelectOption.enumResult.Cancel
                        Exit Sub
                End Select
            End If
            ' Closed before Calc_Synth opens its own clsDataTable on the same table; the Finally
            ' block closes Out a second time.
            Out.Close()
            Dim bSuccess As Boolean = Calc_Synth(sTableOut, dMean, dStdDev, dLagOne, dStart, dEnd, _
                                                 dTimeStep, sStationID, sPCodeOut, sCCodeOut)
            ' The deletion is journaled even when the calculation fails or is rolled back, because
            ' the delete has already been done through Out.
            If DeletedExisting Then
                frmJournal.AddJournalEntry(sTableOut, frmJournal.enumJournalEntry.Calculate, iNumDeleted, "", "Delete before calculate")
            End If
            If bSuccess Then
                ' Tracking, owner and journal updates happen only after Calc_Synth has committed;
                ' the form then opens the output table and closes itself.
                Project.UpdateTrackingRecord(sTableOut, Project.GetRecordCount(sTableOut))
                Project.UpdateOwnerField(sTableOut)
                frmJournal.AddJournalEntry(sTableOut, frmJournal.enumJournalEntry.Calculate, NumAdded, "", String.Format("Calculate: Synthetic Time Series"))
                MainForm.OpenDataTable(sTableOut)
                Me.Close()
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        Finally
            If Out IsNot Nothing Then Out.Close()
            frmJournal.ClearJournalDescription()
            MainForm.ProgressComplete()
            MainForm.MessageTimerEnabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when every record was inserted and the user confirmed the commit. Every
    ''' other path (insert failure, progress cancel, declined confirmation, exception) returns
    ''' False.
    ''' </summary>
    Private Function Calc_Synth(ByVal TableName As String, _
                                ByVal Mean As Double, ByVal StdDev As Double, ByVal LagOne As Double, _
                                ByVal StartDate As Date, ByVal EndDate As Date, ByVal TimeStep As Double, _
                                ByVal StationID As String, ByVal PCode As String, ByVal CCode As String) As Boolean
        Dim Working As New clsDataTable(Project, TableName)
        ' All inserts share one transaction, so declining the final confirmation or hitting an
        ' error rolls back every inserted value.
        Working.BeginTransaction()
        Try
            Dim NumRecords As Integer
            Dim CurrentDate As Date
            Dim LastStdDev As Double
            Dim TestStdDev As Double
            Dim rndStdDev As System.Random

            NumAdded = 0
            'determine number of records to process
            NumRecords = EndDate.Subtract(StartDate).TotalHours / TimeStep + 1
            MainForm.WriteProgress("Saving synthetic time series...", ProgressBarStyle.Marquee)
            ' Time-of-day is dropped, so generation always begins at midnight of the start date.
            CurrentDate = StartDate.Date
            ' Seeding the previous value with the mean makes the first value Mean plus the random
            ' term alone.
            LastStdDev = Mean
            ' A new unseeded Random is created on each run, so repeated runs give different
            ' series.
            rndStdDev = New Random()
            Do
                'calculate test standard deviation for next step
                TestStdDev = NormalInv(rndStdDev.NextDouble()) * Math.Sqrt(Math.Pow(StdDev, 2) * (1 - Math.Pow(LagOne, 2)))
                'use the test standard deviation to construct a synthetic time series value
                Dim dStdDev As Double = Math.Round(Mean + LagOne * (LastStdDev - Mean) + TestStdDev, 5)
                Dim NewRec As New clsDataRecord(StationID, CurrentDate, PCode, dStdDev, CCode)
                NumAdded += 1
                If Not Working.InsertRecord(NewRec) Then
                    WarningMsgFmt("Unable to add record number {0}; " & _
                                  "the calculation has been aborted.", NumAdded)
                    Calc_Synth = False
                    Exit Function
                End If
                ' WriteProgress returning False stops generation with False, leaving the
                ' uncommitted inserts to be ended by the Finally block's Close.
                If Not MainForm.WriteProgress(NumAdded, NumRecords, "Adding records") Then
                    Calc_Synth = False
                    Exit Function
                End If
                CurrentDate = CurrentDate.AddHours(TimeStep)
                LastStdDev = dStdDev
            Loop Until CurrentDate >= EndDate.Date.AddDays(1)
            MainForm.ProgressComplete()
            ' The user confirms before anything becomes permanent; OK commits and Cancel rolls
            ' back.
            If MessageBox.Show(StringFormat("{0:N0} records will be added to your currently selected Working table.", NumAdded), _
                               "Calculate Synthetic Time Series", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                Working.Close(clsDataTable.enumEndTransaction.Commit)
                'reset modification period if active
                If Working.TableName = ActiveTableName() Then ApplicationSettings.ResetEditTime()
            Else
                Working.Close(clsDataTable.enumEndTransaction.Rollback)
                Return False
            End If
            Return True
        Catch Ex As Exception
            frmError.ErrorMsg("", Ex)
            ' Rolled back explicitly before the Finally block's plain Close runs.
            Working.Close(clsDataTable.enumEndTransaction.Rollback)
            Return False
        Finally
            Working.Close()
            MainForm.ProgressComplete()
        End Try
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.Main, enumHelpTopics.Statistics)
    End Sub

    ''' <summary>
    ''' Index 0 is "(Current Table)" when the active table is a Working table and "(New Table)"
    ''' otherwise; TableSelectionCommitted relies on this when it resets the selection.
    ''' </summary>
    Public Shared Sub RefreshTableList(ByRef cbo As ComboBox)
        With cbo.Items
            .Clear()
            If ActiveTableType() = clsProject.enumTableTypes.Working Then
                .Add("(Current Table)")
            End If
            .Add("(New Table)")
            .AddRange(Project.GetTableList().ToArray())
        End With
    End Sub
    Public Shared Sub TableSelectionCommitted(ByRef cbo As ComboBox)
        With cbo
            ' Choosing "(New Table)" prompts for a new Working table. An empty name (cancelled)
            ' falls back to index 0; otherwise the list is rebuilt and the new table selected by
            ' its text.
            If .Text = "(New Table)" Then
                Dim sTableName As String = MainForm.FileNewWorking(False)
                If sTableName = vbNullString Then
                    .SelectedIndex = 0

                Else
                    frmCalc.RefreshTableList(cbo)
                    .Text = sTableName
                End If
            End If
        End With
    End Sub
    Private Sub cboTableName_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableName.SelectionChangeCommitted
        TableSelectionCommitted(cboTableName)
    End Sub
    Public Shared Sub PCodeSelectionCommitted(ByRef cbo As ComboBox)
        With cbo
            If .Text = "(Create New)" Then
                ' InputBox returns an empty string on cancel, and that resets the combo to its
                ' first item; the code is upper-cased before validation.
                Dim sPCode As String = InputBox("Enter the new PCode you wish to add " & _
                                                "(later you can edit the Support table " & _
                                                "to add the analysis name and other fields):", _
                                                "Create New PCode").ToUpper
                If sPCode = vbNullString Then
                    .SelectedIndex = 0
                ElseIf sPCode.Length > 10 Then
                    WarningMsg("The PCode must be no more than 10 characters.")
                ElseIf Project.DB.GetRecordList("PCodes", "PCode", "").Contains(sPCode) Then
                    WarningMsg("The PCode you entered already exists.")
                Else
                    ' The new PCode is inserted with only its key column, its timestamp is
                    ' updated, and the list is refilled with the new code selected.
                    Project.DB.ExecuteNonQuery(String.Format("INSERT INTO {0} (PCode) VALUES ('{1}')", _
                                                Project.FullTableName(clsProject.enumTableTypes.PCodes), sPCode.Replace("'", "''")))
                    Project.DB.UpdateRecordTimeStamp("PCodes", String.Format("WHERE PCode='{0}'", _
                                                     sPCode.Replace("'", "''")))
                    Project.FillPickList(cbo, "", "PCodes", "PCode", "Anal_Name", _
                                         "(Create New)", sPCode)
                End If
            End If
        End With
    End Sub
    Private Sub cboPCodeOut_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPCodeOut.SelectionChangeCommitted
        PCodeSelectionCommitted(cboPCodeOut)
    End Sub
    Private Async Sub cboStationID_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStationID.SelectionChangeCommitted
        ' Station handling is delegated to frmCalcAgg's shared async helper, awaited so it
        ' finishes before the handler returns.
        Await frmCalcAgg.StationIDSelectionCommittedAsync(cboStationID)
    End Sub
    Public Shared Sub CCodeSelectionCommitted(ByRef cbo As ComboBox)
        With cbo
            If .Text = "(Create New)" Then
                Dim sCCode As String = InputBox("Enter the new CCode you wish to add " & _
                                                "(later you can edit the Support table " & _
                                                "to add the CCode name and description):", _
                                                "Create New CCode").ToUpper
                If sCCode = vbNullString Then
                    .SelectedIndex = 0
                ElseIf sCCode.Length > 3 Then
                    WarningMsg("The CCode must be no more than 3 characters.")
                ElseIf Project.DB.GetRecordList("CCodes", "CCode", "").Contains(sCCode) Then
                    WarningMsg("The CCode you entered already exists.")
                Else
                    Project.DB.ExecuteNonQuery(String.Format("INSERT INTO {0} (CCode) VALUES ('{1}')", _
                                                Project.FullTableName(clsProject.enumTableTypes.CCodes), sCCode.Replace("'", "''")))
                    Project.FillPickList(cbo, "", "CCodes", "CCode", "CCode_Name", _
                                         "(Create New)", sCCode)
                End If
            End If
        End With
    End Sub
    Private Sub cboCCodeOut_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCCodeOut.SelectionChangeCommitted
        CCodeSelectionCommitted(cboCCodeOut)
    End Sub

    Private Sub btnJournal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub

    '=======================
    'Decimal character fix
    '=======================
    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Typing "." enters the culture's decimal separator instead; btnCalc_Click turns that
        ' separator back into "." before calling Val.
        If e.KeyChar = "." Then
            e.KeyChar = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        End If
    End Sub

End Class
