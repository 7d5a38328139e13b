' Handles the LSPC export form's tab switching, nitrogen and phosphorus speciation entry, and
' timeseries upload, plus a helper that upserts rows in the WRDB_Settings table of dsLSPC.
' Switching tabs resizes grid columns and rebuilds the raw or processed crosstab only when the
' CrossTabRawNeedsUpdate or CrossTabProcNeedsUpdate flags are set. Editing the missing-value or
' outlier limits sets the processed flag, so the next visit to that preview page regenerates it.
' Timeseries creation requires a filled processed crosstab, then asks before saving
' WRDB_PS_Timeseries to the database.
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    Private Sub SaveSettingTbl(Name As String, Value As String)
        Try
            ' Returns silently when the settings table is absent, so the setting is simply not
            ' stored.
            If Not dsLSPC.Tables.Contains("WRDB_Settings") Then Return
            With dsLSPC.Tables("WRDB_Settings")
                If .Rows.Count > 0 Then
                    ' Rows.Find looks the name up through the table's primary key, and Rows.Add
                    ' assumes the name and value columns come in that order.
                    Dim dr As DataRow = .Rows.Find(Name)
                    If dr Is Nothing Then
                        .Rows.Add(Name, Value)
                    Else
                        dr("SettingValue") = Value
                    End If
                Else
                    .Rows.Add(Name, Value)
                End If
            End With
        Catch ex As Exception
            ' Any failure, including a lookup on a table without a primary key, is reported
            ' instead of being raised to the caller.
            frmError.ErrorMsg("", ex)

        End Try
    End Sub

    '------------------ Change in page selection events --------------------

    Private Sub TabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabMain.SelectedIndexChanged

        ' Tab indexes are fixed positions: 2 Preview, 3 Site File, 6 Defaults, 7 Crosstables.
        If TabMain.SelectedIndex = 2 Then 'Preview
            dgSummary.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        ElseIf TabMain.SelectedIndex = 3 Then 'Site File
            For I As Integer = 2 To dgStations.ColumnCount - 2
                dgStations.Columns(I).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next
            ' The first two columns size to their content, and the remaining columns share an
            ' equal width.
            dgStations.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dgStations.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dgvStations.AutoResizeColumnsEqual(2, dgStations.ColumnCount - 1, DataGridViewAutoSizeColumnMode.AllCells, "")

        ElseIf TabMain.SelectedIndex = 6 Then 'Defaults
            dgvDefaults.AutoResizeColumnsEqual(1, dgDefaults.ColumnCount - 1, DataGridViewAutoSizeColumnMode.AllCells, "")

        ElseIf TabMain.SelectedIndex = 7 Then 'Crosstables
            ' Only the crosstab on the currently selected preview page is rebuilt, and only when
            ' its flag says it is stale.
            If TabPreview.SelectedIndex = 1 Or TabPreview.SelectedIndex = 2 Then
                If CrossTabRawNeedsUpdate Then CreateCrossTabRaw()
            ElseIf TabPreview.SelectedIndex = 3 Then
                If CrossTabProcNeedsUpdate Then CreateCrossTabProc()
            End If
        End If

    End Sub

    Private Sub TabPreview_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabPreview.SelectedIndexChanged
        If TabPreview.SelectedIndex = 1 Then
            If CrossTabRawNeedsUpdate Then CreateCrossTabRaw()
            dgCrosstabRaw.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ElseIf TabPreview.SelectedIndex = 2 Then
            If CrossTabRawNeedsUpdate Then CreateCrossTabRaw()
            dgvStationDefaults.AutoResizeColumnsEqual(1, dgStationStats.ColumnCount - 1, DataGridViewAutoSizeColumnMode.AllCells, "")
        ElseIf TabPreview.SelectedIndex = 3 Then
            If CrossTabRawNeedsUpdate Then CreateCrossTabRaw()
            ' The raw crosstab is refreshed first, then the processed one is rebuilt by simulating
            ' a click on the preview button.
            If CrossTabProcNeedsUpdate Then btnPreview.PerformClick()
            dgCrosstabProc.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End If
    End Sub

    '------------------ TextBox Validation --------------------

    Private Sub txtNH3_Validated(Sender As Object, e As EventArgs) Handles txtNH3.Validated
        ' Val turns non-numeric text into 0, and the arithmetic converts the text back to numbers,
        ' so the three nitrogen shares always total 100. With NOrgan 40 and NH3 50, NOX becomes
        ' 10.
        txtNH3.Text = Val(txtNH3.Text)
        txtNOX.Text = 100 - txtNOrgan.Text - txtNH3.Text
    End Sub

    Private Sub txtNOrgan_Validated(Sender As Object, e As EventArgs) Handles txtNOrgan.Validated
        txtNOrgan.Text = Val(txtNOrgan.Text)
        ' Changing organic N splits the remainder evenly: NOrgan 40 gives NH3 30 and NOX 30.
        txtNH3.Text = (100 - txtNOrgan.Text) / 2
        txtNOX.Text = (100 - txtNOrgan.Text) / 2
    End Sub

    Private Sub txtNOX_Validated(Sender As Object, e As EventArgs) Handles txtNOX.Validated
        txtNOX.Text = Val(txtNOX.Text)
        txtNH3.Text = 100 - txtNOrgan.Text - txtNOX.Text
    End Sub

    Private Sub txtPOrgan_Validated(Sender As Object, e As EventArgs) Handles txtPOrgan.Validated
        txtPOrgan.Text = Val(txtPOrgan.Text)
        ' Phosphorus has two parts, so each box is set to 100 minus the other.
        txtPOrtho.Text = 100 - txtPOrgan.Text
    End Sub

    Private Sub txtPOrtho_Validated(Sender As Object, e As EventArgs) Handles txtPOrtho.Validated
        txtPOrtho.Text = Val(txtPOrtho.Text)
        txtPOrgan.Text = 100 - txtPOrtho.Text
    End Sub

    '------------------ Change notifications --------------------

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtMaxMissing.TextChanged, txtOutlier.TextChanged
        ' Changing either limit invalidates only the processed crosstab. The raw crosstab is
        ' unaffected.
        CrossTabProcNeedsUpdate = True
    End Sub

    '------------------ Send to Excel --------------------

    Private Async Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        Await dgvCrossTabProc.SendToExcelAsync()

    End Sub

    '------------------ Timeseries Generation and Export --------------------

    Private Async Sub btnTimeseries_Click(sender As Object, e As EventArgs) Handles btnTimeseries.Click
        ' The token source is disposed when the Using block ends, including on an early Exit Sub.
        Using ctsx As New CancellationTokenSourceEx(Cancellation)
            Try
                TabMain.Enabled = False
                Application.UseWaitCursor = True

                If dgCrosstabProc.RowCount = 0 Then
                    ModCommon.WarningMsg("You must click the 'Generate Preview' button and evaluate you data in the Crosstab tab before you can create the timeseries.")
                    ' Exit Sub inside Try still runs Finally, so the tabs are re-enabled and the
                    ' wait cursor is cleared.
                    Exit Sub
                End If

                'Create timeseries
                CreateTimeseries()
                ' Any answer other than OK leaves the new rows in dsLSPC without uploading them.
                If ModCommon.WarningMsg(String.Format("A total of {0:N0} records have been created and placed in the table. Do you want to upload the timeseries to the table WRDB_PS_Timeseries in the LSPC database?", dsLSPC.Tables("WRDB_PS_Timeseries").Rows.Count)) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                Await Me.DB.SaveTableAsync("WRDB_PS_Timeseries", dsLSPC.Tables("WRDB_PS_Timeseries"), Prog, ctsx.Token)

            Catch ex As Exception
                frmError.ErrorMsg("", ex)
            Finally
                TabMain.Enabled = True
                modWRDB.MainForm.WriteProgress()
                Application.UseWaitCursor = False
            End Try
        End Using


    End Sub


End Class
