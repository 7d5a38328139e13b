' Calculates Trophic State Index values from stored water-quality results and appends them to a
' Working table through a two-page wizard. On page 0 the user picks a method (cboMethod index 0 to
' 2), the input PCodes and the output PCode and CCode. Moving to page 1 validates that choice into
' CalcType. It then runs a self-join over clsProject.SelectedData, loads the rows into a
' "CrossTab" table in Project.DataSet, fills each row's trailing TSI column with the TSI_
' functions and shows the table in dgRecords. Finish reads the grid back, can delete existing
' records with the output codes, inserts one record per row in a transaction and then removes
' CrossTab. The TSI_ functions read cboMethod.SelectedIndex directly, so results follow the method
' selected when the page changes.
Imports WRDB.Controls.modHelp
Imports WRDB.Data

Partial Public Class frmCalcTSI

    ''' <summary>
    ''' Set only when page 1 is entered. It chooses the SQL shape, which TSI functions are combined
    ''' and which column receives the TSI.
    ''' </summary>
    Private CalcType As enumCalcType
    ''' <summary>
    ''' Choose(CalcType + 1, ...) maps the first four members by position (Chl=0, Secchi=1, TP=2,
    ''' TN=3) onto cboChl, cboSecchi, cboTP, cboTN and onto the header texts, so their order must
    ''' stay in step.
    ''' </summary>
    Private Enum enumCalcType
        Chl
        Secchi
        TP
        TN
        Chl_Secchi_TP
        Chl_Secchi_TN
        Chl_Secchi_TP_TN
        Florida
        Invalid
    End Enum
    ''' <summary>
    ''' Shared by both CancellationTokenSourceEx instances and by FormClosing. The compute loop also
    ''' polls IsCancellationRequested on it directly.
    ''' </summary>
    Private Cancellation As New clsCancellation
    Private dgvRecords As WRDB.Controls.DGVEditor
    ''' <summary>
    ''' Report is called on Prog without a null check in both the page-change and Finish paths, so
    ''' the constructor's argument is expected to be non-null.
    ''' </summary>
    Private Prog As IProgress(Of clsProgress) = Nothing

    Public Sub New(prog As IProgress(Of clsProgress))

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Prog = prog

    End Sub
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB_6_0_Users_Manual, enumHelpTopics.Calculate_Trophic_State_Index)
    End Sub
    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub
    ''' <summary>
    ''' Mirrors the validation in TabControl1_SelectedIndexChanged: method 0 enables Secchi only,
    ''' method 1 enables Secchi and TN, and method 2 enables TN only. Chlorophyll and TP are always
    ''' left enabled.
    ''' </summary>
    Private Sub cboMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMethod.SelectedIndexChanged
        lblTN.Enabled = False
        cboTN.Enabled = False
        lblSecchi.Enabled = False
        cboSecchi.Enabled = False
        Select Case cboMethod.SelectedIndex
            Case 0
                lblSecchi.Enabled = True
                cboSecchi.Enabled = True
            Case 1
                lblSecchi.Enabled = True
                cboSecchi.Enabled = True
                lblTN.Enabled = True
                cboTN.Enabled = True
            Case 2
                lblTN.Enabled = True
                cboTN.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' Saves under the "WRDB6" key, which frmCalcTSI_Load reads back with GetWindowPos and
    ''' GetControlValues.
    ''' </summary>
    Private Sub frmCalcTSI_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SetControlValues("WRDB6", Me)
        SaveWindowPos("WRDB6", Me)
    End Sub
    Private Sub frmCalcTSI_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is blocked whenever IsOKtoCancel returns False.
        e.Cancel = Not Cancellation.IsOKtoCancel()

    End Sub
    ''' <summary>
    ''' The formula depends on cboMethod.SelectedIndex; methods 1 and 2 share one formula.
    ''' </summary>
    Private Function TSI_Chl(ByVal Chl As Double) As Double

        'Returns Trophic State Index based on Chlorophyll 
        If Chl = 0 Then
            ' Zero returns 0 instead of reaching Math.Log(0), which is negative infinity. A
            ' negative input still reaches Math.Log and gives NaN.
            TSI_Chl = 0
        Else
            ' If no case matches, such as index -1, the function returns the Double default of 0.
            Select Case cboMethod.SelectedIndex
                Case 0
                    ' For example, Chl = 10 gives 30.6 + 9.81 × 2.3026 = 53.19, which the caller
                    ' rounds to 53.2.
                    TSI_Chl = 30.6 + 9.81 * Math.Log(Chl)     'log is natural logarithm
                Case 1, 2
                    ' For example, Chl = 10 gives 16.8 + 14.4 × 2.3026 = 49.96.
                    TSI_Chl = 16.8 + 14.4 * Math.Log(Chl)     'log is natural logarithm

            End Select
        End If

    End Function
    ''' <summary>
    ''' Picks the nutrient formula from the TN:TP ratio. Above 30 only phosphorus counts, below 10
    ''' only nitrogen counts, and from 10 to 30 inclusive the two are averaged. With TP = 0 and TN
    ''' &gt; 0 the ratio is Infinity and goes to TSI_TP2(0) = 0. With both zero the ratio is NaN,
    ''' every comparison fails and the average of two zeros is returned.
    ''' </summary>
    Private Function TSI_Nutr(ByVal TP As Double, ByVal TN As Double) As Double

        'Returns Trophic State Index based on Total Phosphorus and Total Nitrogen 
        If TN / TP > 30 Then
            ' For example, TN = 1 and TP = 0.02 give a ratio of 50, so the result is TSI_TP2(0.02)
            ' = 46.9.
            TSI_Nutr = TSI_TP2(TP)
        ElseIf TN / TP < 10 Then
            ' For example, TN = 0.1 and TP = 0.02 give a ratio of 5, so the result is TSI_TN2(0.1)
            ' ≈ 10.1.
            TSI_Nutr = TSI_TN2(TN)
        Else
            TSI_Nutr = (TSI_TP(TP) + TSI_TN(TN)) / 2
        End If

    End Function
    ''' <summary>
    ''' Zero is guarded as in TSI_Chl; methods 0 and 1 use different slopes.
    ''' </summary>
    Private Function TSI_Secchi(ByVal Secchi As Double) As Double
        If Secchi = 0 Then
            TSI_Secchi = 0
        Else
            'Returns Trophic State Index based on Secchi Depth 
            Select Case cboMethod.SelectedIndex
                Case 0
                    ' For example, Secchi = 2 gives 60 − 14.41 × 0.6931 = 50.01.
                    TSI_Secchi = 60 - 14.41 * Math.Log(Secchi) 'log is natural logarithm
                Case 1
                    ' For example, Secchi = 2 gives 60 − 30 × 0.6931 = 39.21.
                    TSI_Secchi = 60 - 30 * Math.Log(Secchi) 'log is natural logarithm
                Case 2
                    ' Method 2 has no Secchi formula here. Florida, the only combination accepted
                    ' for method 2, does not call this function.
                    TSI_Secchi = Double.MinValue

            End Select
        End If
    End Function
    ''' <summary>
    ''' Methods 1 and 2 both take the mg/L input directly.
    ''' </summary>
    Private Function TSI_TN(ByVal TN As Double) As Double
        'Returns Trophic State Index based on Total Nitrogen 
        If TN = 0 Then
            ' A zero input skips the log and yields 0.
            TSI_TN = 0
        Else
            Select Case cboMethod.SelectedIndex
                Case 0
                    ' Method 0 never accepts a TN input: validation rejects it and cboTN is
                    ' disabled for that method.
                    TSI_TN = Double.MinValue
                Case 1
                    ' For example, TN = 1 gives 59.6 because ln 1 = 0, and TN = 0.5 gives 59.6 −
                    ' 21.5 × 0.6931 = 44.7.
                    TSI_TN = 59.6 + 21.5 * Math.Log(TN) 'log is natural logarithm
                Case 2
                    ' For example, TN = 1 gives 56.
                    TSI_TN = 56 + 19.8 * Math.Log(TN)
            End Select

        End If

    End Function
    ''' <summary>
    ''' Called only from TSI_Nutr, which itself is used only by the Florida combination, so only the
    ''' method 2 branch is reached there.
    ''' </summary>
    Private Function TSI_TN2(ByVal TN As Double) As Double

        'Returns Trophic State Index based on Total Nitrogen 
        If TN = 0 Then
            TSI_TN2 = 0
        Else
            Select Case cboMethod.SelectedIndex
                Case 0, 1
                    TSI_TN2 = Double.MinValue
                Case 2
                    ' The 0.0001 offset is added before the log. For example, TN = 0.1 gives 10 ×
                    ' (5.96 + 2.15 × ln 0.1001) ≈ 10.1.
                    TSI_TN2 = 10 * (5.96 + 2.15 * Math.Log(TN + 0.0001)) 'log is natural logarithm
            End Select
        End If

    End Function
    ''' <summary>
    ''' Has the same coefficients as the method 2 branch of TSI_TN, but with no zero guard and no
    ''' dependence on cboMethod. Only the Chl_Secchi_TP_TN combination uses it.
    ''' </summary>
    Private Function TSI_TN_B(ByVal TN As Double) As Double
        'Returns Trophic State Index based on Total Nitrogen MDEQ version
        TSI_TN_B = 56 + 19.8 * Math.Log(TN)
    End Function
    ''' <summary>
    ''' TP is multiplied by 1000 before the log, so 0.02 becomes 20 and ln 20 = 2.9957.
    ''' </summary>
    Private Function TSI_TP(ByVal TP As Double) As Double

        'Returns Trophic State Index based on Total Phosphorus 
        If TP = 0 Then
            TSI_TP = 0
        Else
            Select Case cboMethod.SelectedIndex
                Case 0
                    ' For example, TP = 0.02 gives 4.15 + 14.42 × 2.9957 = 47.35.
                    TSI_TP = 4.15 + 14.42 * Math.Log(TP * 1000) 'log is natural logarithm
                Case 1
                    ' For example, TP = 0.02 gives −23.8 + 23.6 × 2.9957 = 46.90.
                    TSI_TP = -23.8 + 23.6 * Math.Log(TP * 1000) 'log is natural logarithm
                Case 2
                    ' For example, TP = 0.02 gives −18.4 + 18.6 × 2.9957 = 37.32.
                    TSI_TP = -18.4 + 18.6 * Math.Log(TP * 1000)
            End Select
        End If
    End Function
    ''' <summary>
    ''' Called only from TSI_Nutr for N:P ratios above 30.
    ''' </summary>
    Private Function TSI_TP2(ByVal TP As Double) As Double

        'Returns Trophic State Index based on Total Phosphorus 
        If TP = 0 Then
            TSI_TP2 = 0
        Else
            Select Case cboMethod.SelectedIndex
                Case 0, 1
                    TSI_TP2 = Double.MinValue
                Case 2
                    ' For example, TP = 0.02 gives 10 × (−2.38 + 2.36 × 2.9957) = 46.90.
                    TSI_TP2 = 10 * (-2.38 + 2.36 * Math.Log(TP * 1000)) 'log is natural logarithm
            End Select
        End If

    End Function
    ''' <summary>
    ''' Has the same coefficients as method 2 of TSI_TP, but with no zero guard and independent of
    ''' the method. A TP of 0 gives negative infinity.
    ''' </summary>
    Private Function TSI_TP_B(ByVal TP As Double) As Double

        'Returns Trophic State Index based on Total Phosphorus MDEQ version
        TSI_TP_B = -18.4 + 18.6 * Math.Log(TP * 1000) 'log is natural logarithm

    End Function
    ''' <summary>
    ''' On page 0 this only advances the tab, which triggers the computation. On page 1 it writes
    ''' the grid's TSI column into the chosen Working table and closes the form.
    ''' </summary>
    Private Async Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        Dim Station_ID, Date_Time As Object
        Dim TSIpcode As String
        Dim TSIccode As String
        Dim records As Integer
        Dim dgv As DataGridView
        Dim NumCols As Integer
        Dim SourceTable As String
        Dim TabPage As TabControl
        Dim row As Integer

        ' Every path that ends without an exception reaches ErrorExit, which turns the timer back
        ' on; the normal path falls through to it after Me.Close().
        MainForm.MessageTimerEnabled = False
        TabPage = TabControl1

        Using Cts As New CancellationTokenSourceEx(Cancellation)

            ' CommandTimeout is in seconds and CancelAfter takes milliseconds.
            Cts.CancelAfter(Project.DB.CommandTimeout * 1000)

            ' Index 1 is the results page, where the button reads "Finish".
            If TabPage.SelectedIndex = 1 Then

                ' ---------------------------------
                ' We need a reference to the existing, finished, working table.
                '----------------------------------

                SourceTable = cboTableName.Text
                ' "(Current Table)" stands for the table open in the active browser, not for a
                ' table name.
                If cboTableName.Text = "(Current Table)" Then SourceTable = ActiveBrowser.FullTableName

                ' The Using block disposes the table on every exit, including the GoTo jumps out
                ' of it.
                Using table As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, SourceTable, Cts.Token())

                    ' Get the pcode and ccode for the calculated values
                    TSIpcode = Project.GetPickList(cboTSI)
                    TSIccode = Project.GetPickList(cboCCode)

                    ' "(Create" matches the "(Create New)" placeholder that FillPickListAsync adds
                    ' to cboTSI and cboCCode.
                    If TSIpcode.StartsWith("(Create") Or TSIccode.StartsWith("(Create") Then
                        WarningMsg("You must select a valid PCode and CCode before continuing.")
                        GoTo ErrorExit
                    End If

                    ' Single quotes are doubled for the SQL literal, and a CCode of "<NULL>" in
                    ' any case becomes IS NULL. For example, PCode TSI with CCode <null> gives
                    ' "PCode='TSI' AND CCode IS NULL".
                    records = Await table.GetCountAsync($"PCode='{TSIpcode.Replace("'", "''")}' AND CCode{If(TSIccode.ToUpper = "<NULL>", " IS NULL", $"='{TSIccode.Replace("'", "''")}'")}", Cts.Token())

                    Cts.Token.ThrowIfCancellationRequested()

                    ' The timeout is held while the dialogs below wait for the user.
                    Cts.CancelAfter(System.Threading.Timeout.Infinite)
                    ' The delete is deferred so nothing is removed unless the later append prompt
                    ' is confirmed.
                    Dim DoDelete As Boolean = False
                    If records > 0 Then

                        Select Case MessageBox.Show($"Before computing all values, do you want to delete all {records:N0} existing records in this Working table that have the specified PCode ({TSIpcode.Trim}) and CCode ({TSIccode.Trim})?", "Calculate Trophic State Index",
                                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            Case DialogResult.Yes
                                ' The existing values are deleted once the append is confirmed.
                                DoDelete = True
                            Case DialogResult.Cancel
                                GoTo ErrorExit
                            ' No keeps the existing records, and the new values are appended
                            ' beside them.
                            Case DialogResult.No
                        End Select

                    End If

                    ' The transaction is committed only by CloseAsync inside the OK branch.
                    table.BeginTransaction()
                    dgv = dgRecords

                    NumCols = 1
                    ' With one value column per grid row, this count drives both the prompt and
                    ' the journal entry.
                    records = NumCols * dgv.Rows.Count

                    ' ----------------------------
                    ' Prepare to add the values to the table.
                    '-----------------------------

                    If MessageBox.Show(ToFmt($"You are about to append {records:N0} computed values to the selected Working table ({SourceTable}). These were calculated based upon the input PCodes you selected. The calculated values will use the PCode {cboTSI.Text} and CCode {cboCCode.Text}.\n\nBecause the table will be permanently modified, it may be difficult to undo this operation. Are you sure you want to continue?"), "Calculate Trophic State Index",
                                        MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then

                        ' Restores the command timeout for the delete and insert work that
                        ' follows.
                        Cts.CancelAfter(Project.DB.CommandTimeout * 1000)
                        ' Uses the same filter that produced the count shown to the user.
                        If DoDelete Then Await table.DeleteRecordsAsync($"PCode='{TSIpcode.Replace("'", "''")}' AND CCode{If(TSIccode.ToUpper = "<NULL>", " IS NULL", $"='{TSIccode.Replace("'", "''")}'")}", Cts.Token())
                        For row = 0 To dgv.Rows.Count - 1

                            ' Rows skipped here still reach End2, so progress keeps advancing.
                            If TSIpcode.StartsWith("(") Then GoTo End2

                            Station_ID = dgv.Rows(row).Cells(0).Value
                            Date_Time = dgv.Rows(row).Cells(1).Value

                            ' The last grid column is the TSI in every layout that
                            ' TabControl1_SelectedIndexChanged builds.
                            Dim dr As New clsDataRecord(Station_ID, Date_Time, TSIpcode, dgv.Rows(row).Cells(dgv.ColumnCount - 1).Value, Project.GetPickList(cboCCode))

                            ' The first failed insert stops the loop. ErrorExit is reached without
                            ' the commit.
                            If Not Await table.InsertRecordAsync(dr, Cts.Token()) Then
                                WarningMsg($"Unable to update table.")
                                GoTo ErrorExit
                            End If

                            Cts.Token.ThrowIfCancellationRequested()
End2:
                            ' Reports the row index against a maximum of Count − 1, so the final
                            ' row reports completion.
                            Prog.Report(New clsProgress("Saving computed values...", row, dgv.Rows.Count - 1, False))

                        Next

                        ' Commits every insert, and the deferred delete, together.
                        Await table.CloseAsync(clsWRDBTable.enumEndTransaction.Commit, True, Cts.Token())

                        ApplicationSettings.ResetEditTime()

                        ' Refreshes the stored record count after the inserts.
                        Project.UpdateTrackingRecord(SourceTable, Await Project.GetRecordCountAsync(SourceTable))
                        Await Project.UpdateOwnerFieldAsync(SourceTable)

                        frmJournal.AddJournalEntry(Project, SourceTable, frmJournal.enumJournalEntry.Calculate, records, "", "Calculate TSI", "")

                        Await RefreshAllFormsAsync(Prog)

                        ' remove crosstab table to prevent performance penalty
                        Project.DataSet.Tables.Remove("CrossTab")

                    End If

                    ' Runs whether or not the append prompt was confirmed, so declining it still
                    ' reopens the table and closes the form without writing.
                    Await MainForm.OpenDataTableAsync(SourceTable, Prog)
                    dgv = Nothing

                    TabPage.SelectedIndex += 1
                    GoTo NormExit

                End Using

            Else
                ' Advancing from page 0 raises TabControl1_SelectedIndexChanged, which validates
                ' and computes. The jump to ErrorExit then skips closing the form.
                TabPage.SelectedIndex += 1
            End If

            GoTo ErrorExit

NormExit:
        End Using

        ' This cleanup and close runs only after a successful page 1 pass.
        TabPage = Nothing
        frmJournal.ClearJournalDescription()
        Prog.Report(Nothing)
        MainForm.MessageTimerEnabled = True

        Me.Close()

ErrorExit:
        MainForm.MessageTimerEnabled = True

    End Sub
    ''' <summary>
    ''' These three handlers delegate to shared frmCalcNew helpers that act on the given combo box.
    ''' </summary>
    Private Async Sub cboCCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCCode.SelectionChangeCommitted
        Await frmCalcNew.CCodeSelectionCommittedAsync(cboCCode)
    End Sub
    Private Async Sub cboTableName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTableName.SelectionChangeCommitted
        Await frmCalcNew.TableSelectionCommittedAsync(cboTableName)
    End Sub
    Private Async Sub cboTSI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTSI.SelectionChangeCommitted
        Await frmCalcNew.PCodeSelectionCommittedAsync(cboTSI)
    End Sub
    ''' <summary>
    ''' The form stays disabled while the pick lists load asynchronously, so no input arrives before
    ''' they are filled.
    ''' </summary>
    Private Async Sub frmCalcTSI_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'set form position and focus
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        AdjustControlImagesDpiScale(Me)

        Enabled = False

        'fill combo boxes
        Project.FillPickListReset()
        ' Validation treats SelectedIndex 0 of the input combo boxes as an unused input.
        Await Project.FillPickListAsync(cboChl, clsProject.SelectedData, "PCodes", "PCode", "Anal_Name", "(Not Used)")
        Await Project.FillPickListAsync(cboSecchi, clsProject.SelectedData, "PCodes", "PCode", "Anal_Name", "(Not Used)")
        Await Project.FillPickListAsync(cboTP, clsProject.SelectedData, "PCodes", "PCode", "Anal_Name", "(Not Used)")
        Await Project.FillPickListAsync(cboTN, clsProject.SelectedData, "PCodes", "PCode", "Anal_Name", "(Not Used)")
        Await Project.FillPickListAsync(cboTSI, "", "PCodes", "PCode", "Anal_Name", "(Create New)")
        ' The CCode list is drawn from the CCodes table, while the input lists are drawn from
        ' SelectedData.
        Await Project.FillPickListAsync(cboCCode, "", "CCodes", "CCode", "CCode_Name", "(Create New)", Nothing, "", True)
        frmCalcNew.RefreshTableList(cboTableName)
        ' Saved control values are applied only after every pick list has been filled.
        GetControlValues("WRDB6", Me)

        ' Wraps dgRecords after loading; the grid itself is bound on page change.
        dgvRecords = New WRDB.Controls.DGVEditor(dgRecords)
        Enabled = True

    End Sub
    ''' <summary>
    ''' On entering page 1 this validates the inputs, builds and runs the query, computes the TSI
    ''' per row and formats the grid. On any other page it only sets the button caption.
    ''' </summary>
    Private Async Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        Dim SQL As String
        Dim DT As DataTable
        Dim r As DataRow
        Dim n As Integer

        ' No CancelAfter is set, so only the shared Cancellation can cancel this query.
        Using cts As New CancellationTokenSourceEx(Cancellation)

            If TabControl1.SelectedIndex = 1 Then

                'determine if the user selected a valid combination
                CalcType = enumCalcType.Invalid
                ' CalcType starts as Invalid on each entry. For method 0, exactly one of
                ' Chlorophyll, Secchi or TP must be chosen.
                Select Case cboMethod.SelectedIndex
                    Case 0
                        ' The three tests are mutually exclusive, so at most one of them sets
                        ' CalcType.
                        If cboChl.SelectedIndex <> 0 And cboSecchi.SelectedIndex = 0 And cboTP.SelectedIndex = 0 Then CalcType = enumCalcType.Chl
                        If cboChl.SelectedIndex = 0 And cboSecchi.SelectedIndex <> 0 And cboTP.SelectedIndex = 0 Then CalcType = enumCalcType.Secchi
                        If cboChl.SelectedIndex = 0 And cboSecchi.SelectedIndex = 0 And cboTP.SelectedIndex <> 0 Then CalcType = enumCalcType.TP
                        If CalcType = enumCalcType.Invalid Then
                            WarningMsg("You selected an invalid combination of input parameters. You must select any one of Chlorophyll, Secchi Depth, or Total Phosphorus.")
                            GoTo ErrorExit
                        End If
                    Case 1
                        If cboChl.SelectedIndex <> 0 And cboSecchi.SelectedIndex = 0 And cboTP.SelectedIndex = 0 And cboTN.SelectedIndex = 0 Then CalcType = enumCalcType.Chl
                        If cboChl.SelectedIndex = 0 And cboSecchi.SelectedIndex <> 0 And cboTP.SelectedIndex = 0 And cboTN.SelectedIndex = 0 Then CalcType = enumCalcType.Secchi
                        If cboChl.SelectedIndex = 0 And cboSecchi.SelectedIndex = 0 And cboTP.SelectedIndex <> 0 And cboTN.SelectedIndex = 0 Then CalcType = enumCalcType.TP
                        If cboChl.SelectedIndex = 0 And cboSecchi.SelectedIndex = 0 And cboTP.SelectedIndex = 0 And cboTN.SelectedIndex <> 0 Then CalcType = enumCalcType.TN
                        ' Chlorophyll and Secchi together with neither TP nor TN leave CalcType
                        ' Invalid.
                        If cboChl.SelectedIndex <> 0 And cboSecchi.SelectedIndex <> 0 Then
                            If cboTP.SelectedIndex <> 0 Then
                                If cboTN.SelectedIndex <> 0 Then
                                    CalcType = enumCalcType.Chl_Secchi_TP_TN
                                Else
                                    CalcType = enumCalcType.Chl_Secchi_TP
                                End If
                            ElseIf cboTN.SelectedIndex <> 0 Then
                                CalcType = enumCalcType.Chl_Secchi_TN
                            End If
                        End If
                        If CalcType = enumCalcType.Invalid Then
                            WarningMsg("You selected an invalid combination of input parameters. You must select any one of Chlorophyll, Secchi Depth, Total Phosphorus, or Total Nitrogen, or you must select the combination of Chlorophyll, Secchi Depth, and either or both of Total Phosphorus and Total Nitrogen.")
                            GoTo ErrorExit
                        End If
                    Case 2
                        ' Secchi is ignored here, and all three of Chlorophyll, TN and TP are
                        ' required.
                        If cboChl.SelectedIndex <> 0 And cboTN.SelectedIndex <> 0 And cboTP.SelectedIndex <> 0 Then CalcType = enumCalcType.Florida
                        If CalcType = enumCalcType.Invalid Then
                            WarningMsg("You must select all of Chlorophyll, Total Phosphorus, and Total Nitrogen.")
                            GoTo ErrorExit
                        End If
                End Select

                'Check for existing PCode/CCodes
                Dim IncompleteTSI As Boolean = False
                ' Choose(n, ...) walks both output combo boxes; SelectedIndex −1 means nothing is
                ' selected.
                For n = 1 To 2
                    If CType(Choose(n, cboTSI, cboCCode), ComboBox).SelectedIndex = -1 Then
                        IncompleteTSI = True
                        Exit For
                    End If
                Next
                If IncompleteTSI Then
                    ' Setting index 0 re-enters this handler, which resets the caption to "&Next"
                    ' and exits.
                    TabControl1.SelectedIndex = 0
                    ' Processes the pending tab switch before the modal warning appears.
                    Application.DoEvents()
                    WarningMsg("You must specify both the PCode and CCode of the calculated TSI values before you can continue.")
                    GoTo ErrorExit
                End If

            End If

            If TabControl1.SelectedIndex = 1 Then ' Finish
                ' The "&" gives the caption an Alt-key accelerator.
                btnNext.Text = "&Finish"
            Else
                btnNext.Text = "&Next"
            End If

            If TabControl1.SelectedIndex < 1 Then GoTo NormExit

            'Generate query
            SQL = ""

            Select Case CalcType
                Case enumCalcType.Chl, enumCalcType.Secchi, enumCalcType.TP, enumCalcType.TN
                    ' For example, CalcType TP (2) gives Choose(3, ...) = cboTP. The query yields
                    ' the columns Station_ID, Date_Time, Result and a 0.0 TSI placeholder.
                    SQL = $"SELECT Station_ID,Date_Time,Result,0.0 AS TSI FROM {clsProject.SelectedData} Dta WHERE PCode='{Project.GetPickList(Choose(CalcType + 1, cboChl, cboSecchi, cboTP, cboTN)).Replace("'", "''")}' ORDER BY Station_ID,Date_Time"

                Case enumCalcType.Chl_Secchi_TP, enumCalcType.Chl_Secchi_TN
                    ' The self-join keeps only stations and times at which every chosen PCode has
                    ' a result. The layout is CHL, SECCHI, TN_TP and then TSI at column 5.
                    SQL = $"SELECT D1.Station_ID AS Station_ID,D1.Date_Time AS Date_Time,D1.Result as CHL,D2.Result as SECCHI,D3.Result AS TN_TP,0.0 as TSI FROM {clsProject.SelectedData} D1, {clsProject.SelectedData} D2, {clsProject.SelectedData} D3 WHERE D1.Station_ID=D2.Station_ID AND D1.Date_Time=D2.Date_Time AND D1.Station_ID=D3.Station_ID AND D1.Date_Time=D3.Date_Time AND D1.PCode='{Project.GetPickList(cboChl).Replace("'", "''")}' and D2.PCode='{Project.GetPickList(cboSecchi).Replace("'", "''")}' AND D3.PCode='{Project.GetPickList(IIf(CalcType = enumCalcType.Chl_Secchi_TP, cboTP, cboTN)).Replace("'", "''")}' ORDER BY D1.Station_ID,D1.Date_Time"

                Case enumCalcType.Chl_Secchi_TP_TN
                    ' The layout is CHL, SECCHI, TP, TN and then TSI at column 6.
                    SQL = $"SELECT D1.Station_ID AS Station_ID,D1.Date_Time AS Date_Time,D1.Result as CHL,D2.Result as SECCHI,D3.Result AS TP,D4.Result AS TN,0.0 as TSI FROM {clsProject.SelectedData} D1, {clsProject.SelectedData} D2, {clsProject.SelectedData} D3, {clsProject.SelectedData} D4 WHERE D1.Station_ID=D2.Station_ID AND D1.Date_Time=D2.Date_Time AND D1.Station_ID=D3.Station_ID AND D1.Date_Time=D3.Date_Time AND D1.Station_ID=D4.Station_ID AND D1.Date_Time=D4.Date_Time AND D1.PCode='{Project.GetPickList(cboChl).Replace("'", "''")}' and D2.PCode='{Project.GetPickList(cboSecchi).Replace("'", "''")}' and D3.PCode='{Project.GetPickList(cboTP).Replace("'", "''")}' and D4.PCode='{Project.GetPickList(cboTN).Replace("'", "''")}' ORDER BY D1.Station_ID,D1.Date_Time"

                Case enumCalcType.Florida
                    ' The layout is CHL, TP, TN and then TSI at column 5.
                    SQL = $"SELECT D1.Station_ID AS Station_ID,D1.Date_Time AS Date_Time,D1.Result as CHL,D2.Result AS TP,D3.Result AS TN,0.0 as TSI FROM {clsProject.SelectedData} D1, {clsProject.SelectedData} D2, {clsProject.SelectedData} D3 WHERE D1.Station_ID=D2.Station_ID AND D1.Date_Time=D2.Date_Time AND D1.Station_ID=D3.Station_ID AND D1.Date_Time=D3.Date_Time AND D1.PCode='{Project.GetPickList(cboChl).Replace("'", "''")}' and D2.PCode='{Project.GetPickList(cboTP).Replace("'", "''")}' and D3.PCode='{Project.GetPickList(cboTN).Replace("'", "''")}' ORDER BY D1.Station_ID,D1.Date_Time"

            End Select

            Prog.Report(New clsProgress("Compiling data...", True))
            ' DT is used only for the null and empty checks. The rows below come from the CrossTab
            ' table that AddTable loads with the same SQL.
            DT = Await Project.DB.CreateDataTableAsync(SQL, cts.Token())

            If DT Is Nothing Then
                WarningMsg("Unable to create crosstab table. SQL string was: " & SQL)
                GoTo ErrorExit
            End If

            If DT.Rows.Count = 0 Then
                WarningMsg("No coincident values of the specified parameters were found.")
                GoTo ErrorExit
            End If


            If Project.DB.AddTable(Project.DataSet, "CrossTab", SQL) Is Nothing Then
                WarningMsg("Unable to create crosstab table. SQL string was: " & SQL)
                GoTo ErrorExit
            End If

            If Project.DataSet.Tables("CrossTab").Rows.Count = 0 Then
                WarningMsg("No coincident values of the specified parameters were found.")
                GoTo ErrorExit
            End If

            Dim i As Integer = 0

            ' Each branch overwrites the placeholder column with a value rounded to one decimal
            ' place.
            For Each r In Project.DataSet.Tables("CrossTab").Rows

                Select Case CalcType
                    Case enumCalcType.Chl
                        r(3) = Math.Round(TSI_Chl(r(2)), 1)
                    Case enumCalcType.Secchi
                        r(3) = Math.Round(TSI_Secchi(r(2)), 1)
                    Case enumCalcType.TP
                        r(3) = Math.Round(TSI_TP(r(2)), 1)
                    Case enumCalcType.TN
                        r(3) = Math.Round(TSI_TN(r(2)), 1)
                    Case enumCalcType.Chl_Secchi_TP
                        ' The three sub-indices are weighted equally.
                        r(5) = Math.Round((TSI_Chl(r(2)) + TSI_Secchi(r(3)) + TSI_TP(r(4))) / 3, 1)
                    Case enumCalcType.Chl_Secchi_TN
                        r(5) = Math.Round((TSI_Chl(r(2)) + TSI_Secchi(r(3)) + TSI_TN(r(4))) / 3, 1)
                    Case enumCalcType.Chl_Secchi_TP_TN
                        ' The TP and TN indices are averaged first, and that average counts as one
                        ' of three terms. For example, under method 1, Chl 10, Secchi 2, TP 0.02
                        ' and TN 1 give (49.96 + 39.21 + (37.32 + 56)/2)/3 = 45.3.
                        r(6) = Math.Round((TSI_Chl(r(2)) + TSI_Secchi(r(3)) + (TSI_TP_B(r(4)) + TSI_TN_B(r(5))) / 2) / 3, 1)
                    Case enumCalcType.Florida
                        ' For example, Chl 10, TP 0.02 and TN 1 give (49.96 + 46.90)/2 = 48.4.
                        r(5) = Math.Round((TSI_Chl(r(2)) + TSI_Nutr(r(3), r(4))) / 2, 1)
                End Select

                Prog.Report(New clsProgress("Compiling data...", i, Project.DataSet.Tables("CrossTab").Rows.Count - 1, True))

                ' Checked once per row, so a cancel stops the loop at the next row and leaves the
                ' grid unbound.
                If Cancellation.IsCancellationRequested Then GoTo ErrorExit

                i += 1
            Next

            'show query results in datagriview
            With dgRecords

                ' Unbinding and clearing first keeps columns from an earlier layout out of the new
                ' binding.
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
                For i = 0 To .ColumnCount - 1

                    Col = .Columns(i)

                    Col.SortMode = DataGridViewColumnSortMode.NotSortable

                    ' Choose picks the header by position for the seven-column layout, and the
                    ' Select Case below corrects the shorter layouts. For example, Florida's
                    ' column 3 would otherwise read "Secchi".
                    Col.HeaderText = Choose(i + 1, "Station ID", "Date-Time", "Chl", "Secchi", "TP", "TN", "TSI")

                    ' Results show three decimals and TSI shows one, matching the rounding applied
                    ' above.
                    Col.DefaultCellStyle.Format = Choose(i + 1, "", modCommon.MyDateTimeFormat, "N3", "N3", "N3", "N3", "N1")

                    Col.DefaultCellStyle.Alignment = Choose(i + 1, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleCenter,
                                DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleRight,
                                DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleRight)

                    Col.AutoSizeMode = Choose(i + 1, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.AllCells,
                                DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.Fill,
                                DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.Fill,
                                DataGridViewAutoSizeColumnMode.Fill)

                Next

                ' Chl_Secchi_TP_TN needs no override because the defaults already fit its seven
                ' columns.
                Select Case CalcType

                    Case enumCalcType.Chl, enumCalcType.Secchi, enumCalcType.TP, enumCalcType.TN
                        .Columns(2).HeaderText = Choose(CalcType + 1, "Chl", "Secchi", "TP", "TN")
                        .Columns(3).HeaderText = "TSI"
                        .Columns(3).DefaultCellStyle.Format = "N1"

                    Case enumCalcType.Chl_Secchi_TP, enumCalcType.Chl_Secchi_TN
                        .Columns(4).HeaderText = IIf(CalcType = enumCalcType.Chl_Secchi_TP, "TP", "TN")
                        .Columns(5).HeaderText = "TSI"
                        .Columns(5).DefaultCellStyle.Format = "N1"

                    Case enumCalcType.Florida
                        .Columns(3).HeaderText = "TP"
                        .Columns(4).HeaderText = "TN"
                        .Columns(5).HeaderText = "TSI"
                        .Columns(5).DefaultCellStyle.Format = "N1"

                    Case Else

                End Select

            End With

NormExit:

            Prog.Report(Nothing)

        End Using

ErrorExit:

    End Sub

End Class
