' Computes, for each station and sampling time, the sum of the tolerance values of the
' macroinvertebrate families found in the selected data, and appends those sums as new records to
' a chosen working table. Loading fills the pick lists and restores saved settings. Moving to the
' second tab checks that a PCode and CCode are chosen, runs a SQL Server pivot query and shows one
' score per station and time in a read-only grid. On the second tab the Next button becomes
' Finish: it offers to delete earlier results, inserts one record per grid row inside a
' transaction, commits, journals the change and refreshes the open forms. One shared cancellation
' object, bounded by the database command timeout, governs every awaited database step.
Imports WRDB.Controls
Imports WRDB.Controls.DGVEditor
Imports WRDB.Data

Public Class frmCalcBMWP

    ''' <summary>
    ''' Shared by the form's handlers; each asynchronous step builds its own token source on top of
    ''' it, and closing asks it whether cancelling is allowed.
    ''' </summary>
    Private Cancellation As New clsCancellation

    ''' <summary>
    ''' Supplied by the constructor and passed on when other forms refresh and when the result table
    ''' is reopened after saving.
    ''' </summary>
    Private ProgressReporter As IProgress(Of clsProgress) = Nothing

    ''' <summary>
    ''' Editor wrapper built over the dgRecords grid once the form has loaded.
    ''' </summary>
    Private dgvRecords As DGVEditor

    ''' <summary>
    ''' The caller's progress reporter is stored before the form is shown, so the save path can pass
    ''' it along.
    ''' </summary>
    Public Sub New(prog As IProgress(Of clsProgress))

        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ProgressReporter = prog

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        ShowHelp(enumHelpManuals.UserManual, enumHelpTopics.frmCalcLSI)

    End Sub


    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click

        frmJournal.GetJournalDescription()

    End Sub


    Private Sub frmCalcBMWP_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' Saves control values and window position under the same key that the Load handler reads,
        ' so the next opening restores them.
        SetControlValues("WRDB6", Me)

        SaveWindowPos("WRDB6", Me)

    End Sub


    Private Sub frmCalcBMWP_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Closing is blocked whenever the shared cancellation object reports that cancelling is
        ' not yet allowed.
        e.Cancel = Not Cancellation.IsOKtoCancel

    End Sub


    Private Sub frmCalcBMWP_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' The crosstab query relies on T-SQL PIVOT and bracketed names, so other database types
        ' are turned away once the form is visible.
        If Project.DB.DatabaseType <> clsDB.enumDBType.SQL_Server Then

            WarningMsg("This calculator will only work with SQL Server databases.", "", Nothing, False, "WRDB Warning")

            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' The first click only advances to the results tab, which builds the grid through
    ''' SelectedIndexChanged. A later click saves the grid rows and closes the form. The message
    ''' timer stays off while a click is being handled and is switched back on at each normal exit.
    ''' </summary>
    Private Async Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        MainForm.MessageTimerEnabled = False

        With TabControl1

            If .SelectedIndex = 0 Then

                .SelectedIndex += 1

                MainForm.MessageTimerEnabled = True

            Else

                Using Cancellation As New CancellationTokenSourceEx(Me.Cancellation)

                    ' CommandTimeout is in seconds and CancelAfter takes milliseconds; a timeout
                    ' of 30 gives 30000 ms for the count query and the two dialogs.
                    Cancellation.CancelAfter(Project.DB.CommandTimeout * 1000)

                    Dim strTableName As String = cboTableName.Text

                    ' "(Current Table)" stands for the table open in the active browser, so its full
                    ' name is used instead of the displayed text.
                    If cboTableName.Text = "(Current Table)" Then strTableName = ActiveBrowser.FullTableName

                    Using DataTable As clsWRDBTable = Await clsWRDBTable.CreateAsync(
                                                              Project, strTableName, Cancellation.Token)

                        Dim strPCode As String = Project.GetPickList(cboBWMP)
                        Dim strCCode As String = Project.GetPickList(cboCCode)
                        Dim RecordCount As Integer
                        Dim blnDelete As Boolean = False

                        ' Single quotes are doubled so that a code such as O'Brien becomes
                        ' O''Brien inside the filter literal. The count shows how many records
                        ' already carry the target PCode and CCode.
                        RecordCount = Await DataTable.GetCountAsync(String.Format("PCode='{0}' AND CCode='{1}'", Replace(strPCode, "'", "''"), Replace(strCCode, "'", "''")),
                                                                    Cancellation.Token)

                        Cancellation.Token.ThrowIfCancellationRequested()

                        ' The deletion question is asked only when matching records already exist.
                        ' Yes only marks them for deletion; nothing is removed until the append is
                        ' confirmed below.
                        If RecordCount > 0 Then

                            Select Case MessageBox.Show(String.Format("Before computing all values, do you want to delete all {0:N0} existing records in this Working table that have the specified PCode ({1}) and CCode ({2})?",
                                                              RecordCount, strPCode.Trim, strCCode.Trim),
                                       "Calculate Trophic State Index", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                                Case DialogResult.Yes
                                    'Delete the existing values from the table once the append is confirmed
                                    blnDelete = True

                                ' Cancel leaves before any transaction begins and restores the
                                ' progress display and message timer.
                                Case DialogResult.Cancel
                                    frmJournal.ClearJournalDescription()
                                    MainForm.WriteProgress()
                                    MainForm.MessageTimerEnabled = True
                                    Exit Sub

                                Case DialogResult.No
                                    'Continue without deleting records
                            End Select

                        End If

                        ' The transaction opens before the final confirmation. If the user
                        ' declines, no commit is reached before the table object is disposed.
                        DataTable.BeginTransaction()

                        Dim dgRecords As DataGridView = Me.dgRecords
                        Dim intComputedRows As Integer = 1
                        ' Each grid row yields one computed value, so a grid with 40 rows reports
                        ' 40 records to append, and the journal entry uses the same count.
                        Dim intAppendRecords As Integer = intComputedRows * dgRecords.Rows.Count
                        Dim Response As DialogResult

                        Response = MessageBox.Show(ToFmt(String.Format("You are about to append {0:N0} computed values to the selected Working table ({1}). These were calculated based upon the input PCodes you selected. The calculated values will use the PCode {2} and CCode {3}." _
                                                         & "\n\nBecause the table will be permanently modified, it may be difficult to undo this operation. Are you sure you want to continue?",
                                                         intAppendRecords, strTableName, cboBWMP.Text, cboCCode.Text)),
                                                   "Calculate Trophic State Index", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)

                        If Response = DialogResult.OK Then

                            ' A new timer starts here, so time spent in the dialogs does not count
                            ' against the delete and the inserts.
                            Using SaveCancellation As New CancellationTokenSourceEx(Me.Cancellation)

                                SaveCancellation.CancelAfter(Project.DB.CommandTimeout * 1000)

                                If blnDelete Then
                                    'Delete the existing values from the table
                                    Await DataTable.DeleteRecordsAsync(String.Format("PCode='{0}' AND CCode='{1}'", Replace(strPCode, "'", "''"), Replace(strCCode, "'", "''")), SaveCancellation.Token)
                                End If

                                ' Rows are read by index from the grid, whose rows match the
                                ' CrossTab table row for row because the grid is read-only and
                                ' cannot be sorted.
                                Dim intLastRow As Integer = dgRecords.Rows.Count - 1
                                Dim intRow As Integer = 0
                                Dim dgvrow As DataGridViewRow

                                Do While intRow <= intLastRow

                                    ' When the PCode pick-list value starts with "(", no record is
                                    ' inserted for any row, but the loop still runs so that
                                    ' progress advances.
                                    If Not strPCode.StartsWith("(") Then

                                        dgvrow = dgRecords.Rows(intRow)

                                        ' Column 0 holds the station ID, column 1 holds the
                                        ' date-time and the last column holds the summed score.
                                        ' The chosen PCode and CCode are attached, and every other
                                        ' record field is left empty.
                                        Dim Record As New clsDataRecord(dgvrow.Cells(0).Value,
                                                                dgvrow.Cells(1).Value,
                                                                strPCode,
                                                                dgvrow.Cells(dgRecords.ColumnCount - 1).Value,
                                                                Project.GetPickList(cboCCode),
                                                                Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                                Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                                Nothing, Nothing, Nothing, Nothing, Nothing)

                                        ' Leaving here skips the commit and the journal and refresh
                                        ' steps below.
                                        If Not Await DataTable.InsertRecordAsync(Record, SaveCancellation.Token) Then
                                            WarningMsg("Unable to update table.", "", Nothing, False, "WRDB Warning")
                                            frmJournal.ClearJournalDescription()
                                            MainForm.WriteProgress()
                                            MainForm.MessageTimerEnabled = True
                                            Exit Sub
                                        End If

                                        SaveCancellation.Token.ThrowIfCancellationRequested()

                                    End If

                                    ' Progress is reported as the current row against the last row
                                    ' index, so the final row reports a complete bar.
                                    MainForm.WriteProgress("Saving computed values...", intRow, dgRecords.Rows.Count - 1, False)

                                    intRow += 1

                                Loop

                                ' Committing ends the transaction and closes the table, so the
                                ' delete and every insert take effect together.
                                Await DataTable.CloseAsync(clsWRDBTable.enumEndTransaction.Commit, True, SaveCancellation.Token)

                                ApplicationSettings.ResetEditTime()

                                With Project

                                    ' The tracking record is refreshed with a fresh count of all
                                    ' records in the table after the append.
                                    .UpdateTrackingRecord(strTableName, Await .GetRecordCountAsync(strTableName, "", Nothing), True, Integer.MinValue)

                                End With

                                Await Project.UpdateOwnerFieldAsync(strTableName)

                                frmJournal.AddJournalEntry(Project, strTableName, frmJournal.enumJournalEntry.Calculate, intAppendRecords, "", "Calculate LSI", "", DateTime.MinValue, False)

                                ' Open forms are refreshed before the CrossTab table is dropped
                                ' from the project's DataSet. Removing it lets the next tab change
                                ' add a new table under the same name.
                                Await RefreshAllFormsAsync(ProgressReporter)

                                Project.DataSet.Tables.Remove("CrossTab")

                            End Using

                        End If

                        ' The target table is opened whether or not the append was confirmed, so
                        ' the user sees its current contents.
                        Await MainForm.OpenDataTableAsync(strTableName, ProgressReporter, Nothing, "")

                    End Using

                    frmJournal.ClearJournalDescription()

                    MainForm.WriteProgress()

                    MainForm.MessageTimerEnabled = True

                End Using

                ' The form closes after a completed or declined save; early exits above leave it
                ' open.
                Me.Close()

            End If

        End With

    End Sub

    ''' <summary>
    ''' The three pick lists are filled before the saved control values are restored, so that stored
    ''' selections can find their items. The PCode and CCode lists include a "(Create New)" entry.
    ''' </summary>
    Private Overloads Async Sub frmCalcBMWP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Await Project.FillPickListAsync(cboPCodeGroup, "", "PCodeGrp", "PCodeGroup", "", "", Nothing, "", False)

        Await Project.FillPickListAsync(cboBWMP, "", "PCodes", "PCode", "Anal_Name", "(Create New)", Nothing, "", False)

        Await Project.FillPickListAsync(cboCCode, "", "CCodes", "CCode", "CCode_Name", "(Create New)", Nothing, "", True)

        ' The table list is filled by the shared calculator helper, which handles the "(Current
        ' Table)" entry used on save.
        frmCalcNew.RefreshTableList(cboTableName)

        GetControlValues("WRDB6", Me)


        txtPCodeInfo.Text = "The following 77 PCodes corresponding to important macroinvertebrate families are expected to be referenced in a single named PCode Group specified below. The Detection Limit field in the PCodes table must contain the appropriate BWMP tolerance values which range from 1 through 9 (based on local conditions)." _
                          & " The PCodes (families) are:" & vbCrLf & vbCrLf _
                          & "Ampullaridae, Ancylidae, Atyidae, Baetidae, Belostomatidae, Blephariceridae, Caenidae, Calamoceratidae, Calopterygidae, Ceratopogonidae, Chironomidae, Coenagrionidae, Collembola, Corbiculidae, Corydalidae, Cosmopterygidae, Crambidae, Culicidae, Dytiscidae, Ecnomidae, Elmidae, Empididae, Glossosomatidae, Gomphidae, Hebridae, Helicopsychidae, Heptageniidae, Heteragrionidae, Hyallelidae, Hydrachnidia, Hydrobiidae, Hydrobiosidae, Hydrophilidae, Hydropsychidae, Hydroptilidae, Hydroscaphidae, Isopoda, Lepidostomatidae, Leptoceridae, Leptohyphidae, Leptophlebiidae, Libellulidae, Limnychidae, Lymnaeidae, Mesoveliidae, Muscidae, Naucoridae, Neritidae, Ochteridae, Odontoceridae, Palaemonidae, Perlidae, Philopotamidae, Physidae, Planariidae, Planorbiidae, Platystictidae, Policentropodidae, Polychaeta, Polythoridae, Psephenidae, Pseudothelphusidae, Psychodidae, Ptilodactylidae, Scirtidae, Simuliidae, Sisyridae, Sphaeriidae, Staphylinidae, Stratiomyidae, Syrphidae, Tabanidae, Thiaridae, Tipulidae, Tubificidae, Veliidae, Xiphocentronidae"

        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

        ' The editor is attached after the window position is restored, with all columns scaled
        ' onto one page when reporting.
        dgvRecords = New DGVEditor(dgRecords, Nothing, Nothing, Nothing, enumReportScaling.AllColumnsOnOnePage, Nothing)

        AdjustControlImagesDpiScale(Me)

    End Sub

    ''' <summary>
    ''' Entering the results tab validates the target codes, then rebuilds the grid from a fresh
    ''' query. Any other tab only relabels the button.
    ''' </summary>
    Private Async Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        Dim SQL As String

        ' The token from this source is not given a timeout here, so the query is bounded only by
        ' the shared cancellation object.
        Using Cancellation As New CancellationTokenSourceEx(Me.Cancellation)

            With Me.TabControl1

                If .SelectedIndex = 1 Then

                    Dim blnIncomplete As Boolean = False
                    Dim Index As Integer = 1

                    'Ensure that the PCode/CCode of the calculated values have been specified.
                    Do

                        ' Choose is 1-based: Index 1 checks the PCode list and Index 2 the CCode
                        ' list. The loop stops at the first empty list or after both are checked.
                        If CType(Choose(Index, cboBWMP, cboCCode), ComboBox).SelectedIndex = -1 Then blnIncomplete = True

                        Index += 1

                    Loop Until blnIncomplete = True OrElse Index = 2 + 1

                    If blnIncomplete = True Then
                        ' Moving back to the first tab raises this handler again, where the button
                        ' is reset to Next. DoEvents lets the tab switch paint before the modal
                        ' warning appears.
                        .SelectedIndex = 0
                        Application.DoEvents()
                        WarningMsg("You must specify both the PCode and CCode of the calculated values before you can continue.", "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    End If

                End If

                If TabControl1.SelectedIndex = 1 Then
                    btnNext.Text = "&Finish"
                Else
                    btnNext.Text = "&Next"
                End If

                If .SelectedIndex >= 1 Then


                    ' The inner query takes each family's tolerance value from the PCodes
                    ' Det_Limit field for rows whose PCode belongs to the chosen group. PIVOT
                    ' spreads the results across the HAB1 to HAB5 habitats, leaving one row per
                    ' family per station and time. The outer query then sums the tolerance values.
                    ' For example, families with values 6, 8 and 3 at one station and time give
                    ' 17.
                    SQL = vbCrLf &
                          "SELECT Station_ID,Date_Time,SUM(BMWP) AS BMWP FROM" & vbCrLf & vbCrLf &
                          "--group number of individuals by Station_ID, Date_Time, PCode and CCode (habitats 1-5)" & vbCrLf &
                          "--assign BWMP value from PCodes table, Det_Limit field" & vbCrLf & vbCrLf &
                          "(SELECT " & vbCrLf &
                          "    Station_ID," & vbCrLf &
                          "    Date_Time," & vbCrLf &
                          "    PCode," & vbCrLf &
                          "    [HAB1] as HAB1," & vbCrLf &
                          "    [HAB2] as HAB2," & vbCrLf &
                          "    [HAB3] as HAB3," & vbCrLf &
                          "    [HAB4] as HAB4," & vbCrLf &
                          "    [HAB5] as HAB5," & vbCrLf &
                          "    BMWP" & vbCrLf & vbCrLf &
                          "FROM" & vbCrLf & vbCrLf &
                          "    (SELECT Station_ID," & vbCrLf &
                          "            Date_Time," & vbCrLf &
                          "            dtaMacro.PCODE," & vbCrLf &
                          "            CCode," & vbCrLf &
                          "            Result," & vbCrLf &
                          "            Det_Limit as BMWP " & vbCrLf &
                          "    FROM {0} dtaMacro" & vbCrLf &
                          "    LEFT OUTER JOIN PCodes ON dtaMacro.PCode=PCodes.PCode" & vbCrLf &
                          "    WHERE dtaMacro.PCode IN (SELECT PCode FROM PCodeGrp WHERE PCodeGroup='{1}')) dta" & vbCrLf & vbCrLf &
                          "PIVOT" & vbCrLf & vbCrLf &
                          "    (SUM(Result) FOR CCode in (HAB1,HAB2,HAB3,HAB4,HAB5)) pvt" & vbCrLf & vbCrLf &
                          ") GRP" & vbCrLf & vbCrLf &
                          "GROUP BY Station_ID,Date_Time" & vbCrLf &
                          "ORDER BY Station_ID,Date_Time" & vbCrLf

                    ' {0} becomes the currently selected data source and {1} becomes the PCode
                    ' group name, with its quotes doubled.
                    SQL = String.Format(SQL, clsProject.SelectedData, Replace(cboPCodeGroup.Text, "'", "''"))

                    MainForm.WriteProgress("Compiling data...", True)

                    ' This first run only checks that the query succeeds and returns rows. The
                    ' grid is bound to the copy that AddTable stores in the project's DataSet as
                    ' "CrossTab".
                    Dim dt As DataTable = Await Project.DB.CreateDataTableAsync(SQL, Cancellation.Token)

                    If dt Is Nothing Then
                        WarningMsg("Unable to create crosstab table. SQL string was: " & SQL, "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    ElseIf dt.Rows.Count = 0 Then
                        WarningMsg("No coincident values of the specified parameters were found.", "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    ElseIf Project.DB.AddTable(Project.DataSet, "CrossTab", SQL) Is Nothing Then
                        WarningMsg("Unable to create crosstab table. SQL string was: " & SQL, "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    ElseIf Project.DataSet.Tables("CrossTab").Rows.Count = 0 Then
                        WarningMsg("No coincident values of the specified parameters were found.", "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    End If

                    ' The data source is cleared and the columns removed first, so columns from an
                    ' earlier query are not kept when the new table is bound.
                    With dgRecords
                        .DataSource = Nothing
                        .Columns.Clear()
                        .DataSource = Project.DataSet.Tables("CrossTab")
                        .ReadOnly = True
                        .RowHeadersVisible = False
                        .AllowUserToAddRows = False
                        .AllowUserToDeleteRows = False
                        .AllowUserToOrderColumns = False
                        .AllowUserToResizeRows = False


                        .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                        Dim Col As DataGridViewColumn

                        ' The query returns exactly three columns, so positions 1 to 3 of each
                        ' Choose list set the header, format, alignment and sizing for the
                        ' station, date-time and score columns.
                        For Index As Integer = 0 To .ColumnCount - 1

                            Col = .Columns(Index)
                            Col.SortMode = DataGridViewColumnSortMode.NotSortable
                            Col.HeaderText = Choose(Index + 1, "Station ID", "Date-Time", "BWMP")
                            Col.DefaultCellStyle.Format = Choose(Index + 1, "", MyDateTimeFormat, "N0")
                            Col.DefaultCellStyle.Alignment = Choose(Index + 1, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleRight)
                            Col.AutoSizeMode = Choose(Index + 1, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.Fill)
                            Col = Nothing

                        Next

                    End With

                End If

                MainForm.WriteProgress()

            End With

        End Using

    End Sub


    ''' <summary>
    ''' Each selection handler hands its list to the shared calculator helper, which handles entries
    ''' such as "(Create New)".
    ''' </summary>
    Private Async Sub cboCCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCCode.SelectionChangeCommitted

        Await frmCalcNew.CCodeSelectionCommittedAsync(cboCCode)

    End Sub

    Private Async Sub cboTableName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTableName.SelectionChangeCommitted

        Await frmCalcNew.TableSelectionCommittedAsync(cboTableName)

    End Sub

    Private Async Sub cboTSI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboBWMP.SelectionChangeCommitted

        Await frmCalcNew.PCodeSelectionCommittedAsync(cboBWMP)

    End Sub

End Class
