' Generates a synthetic time series from a lag-one autoregressive model with random normal noise,
' and writes it to a Working table the user picks. Load fills the pick lists and restores saved
' control values. Calculate checks the inputs, deals with existing records that match the same
' Station, PCode and CCode, then hands off to Calc_Synth. Calc_Synth inserts the records inside
' one transaction and commits only if the user confirms. The Cancellation object is shared by both
' token sources and the close guard. NumAdded carries the record count from Calc_Synth back to the
' journal entry, and iniSaved is opened on load and saved on close.
Imports System.Threading
Imports WRDB.Data
Imports WRDB.Controls

Public Class frmCalcSynth

    ''' <summary>
    ''' Shared by the token sources made in Load and Calculate and by FormClosing; Calc_Synth also
    ''' polls it directly inside its insert loop.
    ''' </summary>
    Private Cancellation As New clsCancellation
    ''' <summary>
    ''' Stays Nothing if Load throws before the ini file is opened, which is why FormClosed checks
    ''' it before saving.
    ''' </summary>
    Private iniSaved As clsIniFile = Nothing
    ''' <summary>
    ''' Reset at the start of each Calc_Synth run and incremented before each insert, so after a
    ''' failed insert it also counts the failed record.
    ''' </summary>
    Private NumAdded As Integer = 0
    ''' <summary>
    ''' Report is called on this without a Nothing check in Calculate, Calc_Synth and the table
    ''' combo, so callers pass a real progress sink.
    ''' </summary>
    Private Reporter As IProgress(Of clsProgress) = Nothing

    Public Sub New(ByVal prog As IProgress(Of clsProgress))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Reporter = prog
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        modHelp.ShowHelp(modHelp.enumHelpManuals.WaterRights, modHelp.enumHelpTopics.SynthCalc)
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub

    Private Sub frmCalcSynth_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused whenever IsOKtoCancel returns False, so the form stays open while the
        ' shared Cancellation object says so.
        e.Cancel = Not Cancellation.IsOKtoCancel
    End Sub

    Private Sub frmCalcSynth_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the control values so GetControlValues in frmCalcSynth_Load can restore them next
        ' session.
        SetControlValues("WRDB6", Me)
        If iniSaved IsNot Nothing Then iniSaved.Save()
    End Sub

    ''' <summary>
    ''' Turns a typed "." into the culture's decimal separator, so in a culture that uses "," typing
    ''' "1.5" enters "1,5"; CChar keeps only the separator's first character.
    ''' </summary>
    Private Sub txt_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If CStr(e.KeyChar) = "." Then
            e.KeyChar = CChar(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        End If
    End Sub

    Private Async Sub btnCalc_Click(sender As Object, e As EventArgs) Handles btnCalc.Click

        Using ct = New CancellationTokenSourceEx(Cancellation)
            ' CommandTimeout is in seconds and CancelAfter takes milliseconds, so a 30-second
            ' timeout gives 30000.
            ct.CancelAfter(Project.DB.CommandTimeout * 1000)
            MainForm.MessageTimerEnabled = False
            ' IsNumeric below accepts the culture's decimal separator, which Val reads only as ".".
            Dim Separator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            ' For example, with "," as the separator, "1,5" becomes "1.5" and Val returns 1.5;
            ' text that is not a number is rejected by the IsNumeric check below before any value
            ' is used.
            Dim DesMean As Double = Val(txtMean.Text.Replace(Separator, "."))
            Dim StdDev As Double = Val(txtStdDev.Text.Replace(Separator, "."))
            Dim LagOneCoef As Double = Val(txtLagOne.Text.Replace(Separator, "."))
            Dim StartDate As Date = dtStart.Value
            Dim EndDate As Date = dtEnd.Value
            Dim HoursPerTimeStep As Double = Val(txtTimeStep.Text.Replace(Separator, "."))
            Dim StationID As String = Project.GetPickList(cboStationID)
            Dim PCodeOut As String = Project.GetPickList(cboPCodeOut)
            Dim CCodeOut As String = Project.GetPickList(cboCCodeOut)

            If Not (IsNumeric(txtMean.Text) And IsNumeric(txtStdDev.Text) And IsNumeric(txtLagOne.Text) And IsNumeric(txtTimeStep.Text)) Then
                WarningMsg("You must enter valid numbers for Mean, Standard Deviation, Lag One Coefficient, and Time Step before continuing.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            If Not (IsNumeric(txtMean.Text) And IsNumeric(txtStdDev.Text) And IsNumeric(txtLagOne.Text) And IsNumeric(txtTimeStep.Text)) Then
                WarningMsg("You must enter valid numbers for Mean, Standard Deviation, Lag One Coefficient, and Time Step before continuing.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            ' A zero step would make CurDate never advance in Calc_Synth, and a negative one would
            ' move it backward.
            If HoursPerTimeStep <= 0 Then
                WarningMsg("You must enter a Time Step greater than zero before continuing.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            ' This compares the full date and time values, while Calc_Synth runs from midnight of
            ' StartDate to the end of EndDate's day.
            Dim Span = EndDate.Subtract(StartDate)
            If Span.TotalHours <= 0 Then
                WarningMsg("You must enter a valid date range before continuing.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            ' A "(Create ...)" item that is still selected means no real code was chosen, because
            ' creating one replaces the selection.
            If StationID.StartsWith("(Create") Or PCodeOut.StartsWith("(Create") Or CCodeOut.StartsWith("(Create") Then
                WarningMsg("You must select a valid Station ID, PCode and CCode before continuing.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            Dim TableName = cboTableName.Text
            ' "(Current Table)" is only listed when the active table is a Working table, so the
            ' active browser's table is the target here.
            If cboTableName.Text = "(Current Table)" Then TableName = ActiveBrowser.FullTableName

            Using OutTable = Await clsWRDBTable.CreateAsync(Project, TableName, ct.Token)

                ' SQL "= NULL" matches no rows, so the "<Null>" item becomes "IS NULL"; other
                ' codes have their quotes doubled, so O'X becomes ='O''X'.
                Dim BindVars As String = $"='{CCodeOut.Replace("'", "''")}'"
                If CCodeOut = "<Null>" Then BindVars = "IS NULL"
                Dim count = Await OutTable.GetCountAsync($"Station_ID='{StationID.Replace("'", "''")}' AND PCode='{PCodeOut.Replace("'", "''")}' AND CCode {BindVars}", ct.Token)

                ' Stops here if the count query ran past the timeout, before any prompt or delete.
                ct.Token.ThrowIfCancellationRequested()

                Dim DoDelete As Boolean = False
                If count > 0 Then
                    ' Button1 deletes the matching records before any are generated. Button2
                    ' appends with no action. Cancel leaves without changing the table. The
                    ' timeout is held while the dialog waits for the user.
                    ct.CancelAfter(Timeout.Infinite)
                    Select Case frmSelectOption.SelectOption(Me, "Calculate New Records", $"WARNING! {count:N0} records were found in the Working table ({TableName}) that have the specified PCode ({PCodeOut.Trim}) and CCode ({CCodeOut.Trim}). Before computing all values and adding them to the Working table, what do you want to do?", "Use this option for remainder of session", "DELETE the existing records and REPLACE them with the new ones", "RETAIN the existing records and APPEND the new ones")
                        Case frmSelectOption.enumResult.Button1
                            Reporter.Report(New clsProgress("Deleting records"))
                            Await OutTable.DeleteRecordsAsync($"Station_ID='{StationID.Replace("'", "''")}' AND PCode='{PCodeOut.Replace("'", "''")}' AND CCode {BindVars}", ct.Token)
                            DoDelete = True
                        Case frmSelectOption.enumResult.Button2
                        Case frmSelectOption.enumResult.Cancel
                            Exit Sub
                    End Select
                End If

                ' Starts a fresh timeout countdown for the calculation, now that the user has
                ' answered the dialog.
                ct.CancelAfter(Project.DB.CommandTimeout * 1000)
                ' Calc_Synth opens its own table object and transaction, separate from OutTable
                ' used for the count and delete.
                Dim Success As Boolean = Await Calc_Synth(TableName, DesMean, StdDev, LagOneCoef, StartDate, EndDate, HoursPerTimeStep, StationID, PCodeOut, CCodeOut, ct.Token)

                ' This runs before the Success check, so a delete that already took place is
                ' journaled even if no new records are committed.
                If DoDelete Then frmJournal.AddJournalEntry(Project, TableName, frmJournal.enumJournalEntry.Calculate, count, "", "Delete before calculate", "", Date.MinValue, False)

                ' On failure or rollback the form stays open, so the user can change the inputs
                ' and run again.
                If Not Success Then Exit Sub

                ' The tracking record is given a fresh count of the whole table, not just the
                ' added records.
                Project.UpdateTrackingRecord(TableName, Project.GetRecordCount(TableName, ""), True, Integer.MinValue)

                'Update the owner field if calculate doesn't do this automatically
                Await Project.UpdateOwnerFieldAsync(TableName)

                frmJournal.AddJournalEntry(Project, TableName, frmJournal.enumJournalEntry.Calculate, NumAdded, "", "Calculate: Synthetic Time Series", "", Date.MinValue, False)

                'Show the results in a Browser window.
                Await MainForm.OpenDataTableAsync(TableName, Reporter, Nothing, "")

                frmJournal.ClearJournalDescription()

                Reporter.Report(Nothing)
                MainForm.MessageTimerEnabled = True

            End Using

        End Using

        'Close the form
        Me.Close()

    End Sub

    ''' <summary>
    ''' Builds each value as Mean + LagOne*(previous - Mean) + noise, with noise variance
    ''' StdDev^2*(1 - LagOne^2) so the series keeps the requested spread. It returns True only after
    ''' the user confirms and the transaction is committed; every abort path returns False.
    ''' </summary>
    Private Async Function Calc_Synth(ByVal TableName As String, ByVal Mean As Double, ByVal StdDev As Double, ByVal LagOne As Double, ByVal StartDate As Date, ByVal EndDate As Date, ByVal TimeStep As Double, ByVal StationID As String, ByVal PCode As String, ByVal CCode As String, ByVal ct As CancellationToken) As Task(Of Boolean)
        Using OutTable = Await clsWRDBTable.CreateAsync(Project, TableName, ct)

            OutTable.BeginTransaction()

            Dim CurDate As Date
            Dim OldValue As Double
            Dim NewValue As Double
            Dim p As Double
            NumAdded = 0

            'Compute number of values to add to database
            Dim Span = EndDate.Subtract(StartDate)
            ' Count only scales the progress bar. For a 48-hour span with a 6-hour step it is
            ' 48/6+1 = 9, but the loop's own bounds decide how many records are actually written.
            Dim Count As Integer = CInt(Span.TotalHours / TimeStep + 1)
            Reporter.Report(New clsProgress("Saving synthetic time series..."))

            'Start at the beginning
            CurDate = StartDate.Date
            ' Seeding with Mean means the first value differs from Mean only by its noise term.
            OldValue = Mean

            'Initialize random number sequence
            Dim rn As New Random
            Dim Rec As clsDataRecord

            'Add new records to the Working table
            Do
                ' NormalInv is applied to a uniform draw and scaled by the noise deviation. With
                ' StdDev 2 and LagOne 0.6 that is sqrt(4*0.64) = 1.6; then with Mean 10, a
                ' previous value of 12 and p = 0.5, the new value is 10 + 0.6*2 + 0.5 = 11.7.
                p = NormalInv(rn.NextDouble) * Math.Sqrt(StdDev ^ 2 * (1 - LagOne ^ 2))

                'Generate new value
                NewValue = Math.Round(Mean + LagOne * (OldValue - Mean) + p, 5)

                'Create the new record
                Rec = New clsDataRecord(StationID, CurDate, PCode, NewValue, CCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                'Add the record
                NumAdded += 1
                ' Any failed insert ends the run; NumAdded already includes this record, so the
                ' message shows its 1-based position.
                If OutTable.InsertRecord(Rec) = False Then
                    WarningMsg($"Unable to add record number {NumAdded}; the calculation has been aborted.", "", Nothing, False, "WRDB Warning")
                    Return False
                End If

                Reporter.Report(New clsProgress("Adding records", NumAdded, Count, True))
                ' Checks for a user cancel through the shared object; the token check below also
                ' catches the timeout.
                If Cancellation.IsCancellationRequested Then Return False

                'Advance the date and save the old value
                CurDate = CurDate.AddHours(TimeStep)
                OldValue = NewValue
                ' This is a Do loop, so at least one record is written. With StartDate and EndDate
                ' on the same day and a 6-hour step, records fall at 00:00, 06:00, 12:00 and
                ' 18:00, which is four in all.
                If ct.IsCancellationRequested Then Return False
            Loop While CurDate < EndDate.Date.AddDays(1)

            ' Clears the progress display before the modal confirmation appears.
            Reporter.Report(Nothing)

            'Prompt user for action
            If MessageBox.Show($"{NumAdded:N0} records will be added to your currently selected Working table.", "Calculate Synthetic Time Series", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then

                'Close file
                OutTable.Close(clsWRDBTable.enumEndTransaction.Commit, True)
                ' The edit time is reset only when the committed table is the one that is
                ' currently active.
                If OutTable.TableName = ActiveTableName() Then ApplicationSettings.ResetEditTime()
            Else
                ' Rolling back on Cancel and returning False makes the caller skip the tracking,
                ' owner and journal updates.
                OutTable.Close(clsWRDBTable.enumEndTransaction.Rollback, True)
                Return False
            End If

            Return True
        End Using 'OutTable

    End Function

    Private Async Sub cboCCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCCodeOut.SelectionChangeCommitted
        Await CCodeSelectionCommitted(cboCCodeOut)
    End Sub

    Private Async Sub cboPCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPCodeOut.SelectionChangeCommitted
        ' Passes sender, which is cboPCodeOut itself, because this handler handles only that
        ' combo.
        Await PCodeSelectionCommitted(sender)
    End Sub

    Private Async Sub cboStationID_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboStationID.SelectionChangeCommitted
        ' Handling for station selection is shared with frmCalcAgg rather than kept in this form.
        Await frmCalcAgg.StationIDSelectionCommittedAsync(cboStationID)
    End Sub

    Private Async Sub cboTableName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTableName.SelectionChangeCommitted
        Dim cbo As ComboBox = cboTableName

        If cbo.Text = "(New Table)" Then
            ' An empty name back means no table was created, so the combo returns to its first
            ' item.
            Dim TableName = Await MainForm.FileNewWorking(False, Reporter)
            If TableName = "" Then
                cbo.SelectedIndex = 0
            Else
                frmCalcNew.RefreshTableList(cboTableName)
                cbo.Text = TableName
            End If
        End If

    End Sub

    ''' <summary>
    ''' New codes are upper-cased, limited to 3 characters and checked against the existing CCodes
    ''' list. If the code is too long or already exists, the combo stays on "(Create New)". Every
    ''' path returns True.
    ''' </summary>
    Private Async Function CCodeSelectionCommitted(cbo As ComboBox) As Task(Of Boolean)
        ' The user selected a particular CCode.  If it is the special item 
        ' "(Create New)", then prompt the user for a new CCode.  
        If cbo.Text = "(Create New)" Then
            ' Cancelling InputBox gives an empty string, which is handled below the same way as an
            ' empty entry.
            Dim NewItem As String = InputBox("Enter the new CCode you wish to add (later you can edit the Support table to add the CCode name and description):", "Create New CCode").ToUpper
            If NewItem = "" Then
                cbo.SelectedIndex = 0
            ElseIf NewItem.Length > 3 Then
                WarningMsg("The CCode must be no more than 3 characters.", "", Nothing, False, "WRDB Warning")
            ElseIf Project.DB.GetRecordList("CCodes", "CCode", "").Contains(NewItem) Then
                WarningMsg("The CCode you entered already exists.", "", Nothing, False, "WRDB Warning")
            Else
                'Add the new item to the table
                Await Project.DB.ExecuteNonQueryAsync($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.CCodes)} (CCode) VALUES ('{NewItem.Replace("'", "''")}')", CancellationToken.None)

                'Update the picklist
                Await Project.FillPickListAsync(cbo, "", "CCodes", "CCode", "CCode_Name", "(Create New)", NewItem, "", False)

            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Any exception during loading is shown as a warning and the form stays open with whatever was
    ''' filled so far.
    ''' </summary>
    Private Async Sub frmCalcSynth_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Using CancellationToken = New CancellationTokenSourceEx(Cancellation)

                CancellationToken.Token.ThrowIfCancellationRequested()

                'If it exists, open the SavedCalcs.ini file where settings are saved for the next session
                Dim SavedCalcsDir As String = CStr(TestNull(Project.PrivateParentDir, WRDBPath()))
                ' Falls back to the program path when the project has no private directory or that
                ' directory is missing.
                If Not My.Computer.FileSystem.DirectoryExists(SavedCalcsDir) Then SavedCalcsDir = WRDBPath()
                iniSaved = New clsIniFile(IO.Path.Combine(SavedCalcsDir, "SavedCalcs.ini"), True)

                Await Project.FillPickListAsync(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)", Nothing, "", False)
                Await Project.FillPickListAsync(cboPCodeOut, "", "PCodes", "PCode", "Anal_Name", "(Create New)", Nothing, "", False)
                Await Project.FillPickListAsync(cboCCodeOut, "", "CCodes", "CCode", "CCode_Name", "(Create New)", Nothing, "", True)

                With cboTableName.Items
                    .Clear()
                    If ActiveTableType() = clsProject.enumTableTypes.Working Then
                        .Add("(Current Table)")
                    End If
                    .Add("(New Table)")
                    .AddRange(Project.GetTableList().ToArray)
                End With

                ' Runs after the pick lists and table list are filled, so the saved selections can
                ' match items that are now present.
                GetControlValues("WRDB6", Me)

                AdjustControlImagesDpiScale(Me)

            End Using

        Catch ex As Exception
            WarningMsg($"Unable to load the form: {ex.Message}", "", Nothing, False, "WRDB Warning")
        End Try
    End Sub

    ''' <summary>
    ''' Works like the CCode handler, but with a 10-character limit, and it also stamps the new
    ''' PCode record's timestamp after inserting it.
    ''' </summary>
    Private Async Function PCodeSelectionCommitted(cbo As ComboBox) As Task(Of Boolean)
        ' The user selected a particular PCode.  If it is the special name 
        ' "(Create New)", then prompt the user for a new PCode.  
        If cbo.Text = "(Create New)" Then
            Dim NewItem As String = InputBox("Enter the new PCode you wish to add (later you can edit the Support table to add the analysis name and other fields):", "Create New PCode").ToUpper
            If NewItem = "" Then
                cbo.SelectedIndex = 0
            ElseIf NewItem.Length > 10 Then
                WarningMsg("The PCode must be no more than 10 characters.", "", Nothing, False, "WRDB Warning")
            ElseIf Project.DB.GetRecordList("PCodes", "PCode", "").Contains(NewItem) Then
                WarningMsg("The PCode you entered already exists.", "", Nothing, False, "WRDB Warning")
            Else
                'Add the new item to the table
                Await Project.DB.ExecuteNonQueryAsync($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode) VALUES ('{NewItem.Replace("'", "''")}')", CancellationToken.None)
                Await Project.DB.UpdateRecordTimeStampAsync("PCodes", $"WHERE PCode='{NewItem.Replace("'", "''")}'")

                'Update the picklist
                Await Project.FillPickListAsync(cbo, "", "PCodes", "PCode", "Anal_Name", "(Create New)", NewItem, "", False)

            End If
        End If
        Return True
    End Function

End Class
