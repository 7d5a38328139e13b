Imports System.Data.Common
Imports WRDB.Data
Imports ZedGraph
Imports WRDB.Controls

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the Stations table first, so a blank or duplicate Station_ID stops the run with a
    ''' warning before any timeseries row is added.
    ''' </summary>
    Private Sub CreateTimeseries()
        Dim dictSubbasin As New Dictionary(Of String, Integer)
        For Each r As DataRow In dsLSPC.Tables("WRDB_Stations").Rows
            Dim StaID As Object = r("Station_ID")
            ' A null ID, an empty ID and a repeated ID are all rejected by this one test.
            If IsDBNull(StaID) OrElse String.IsNullOrEmpty(CStr(StaID)) OrElse dictSubbasin.ContainsKey(CStr(StaID)) Then
                WarningMsg("Each row on the Stations tab must have a unique Station ID entered.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If
            ' A null Subbasin is stored as 100; for example, station "A" with an empty Subbasin
            ' cell becomes the entry "A" -> 100.
            dictSubbasin.Add(CStr(r("Station_ID")), CInt(TestNull(r("Subbasin"), 100)))
        Next

        ' Maps each non-blank LABEL to {PARM, PARMNAME}; a repeated LABEL makes Dictionary.Add
        ' throw.
        Dim dictParm As New Dictionary(Of String, String())
        For Each r As DataRow In dsLSPC.Tables("ModelParm").Rows
            If Not IsDBNull(r("LABEL")) AndAlso Not String.IsNullOrEmpty(CStr(r("LABEL"))) Then
                dictParm.Add(CStr(r("LABEL")), New String() {CStr(r("PARM")), CStr(r("PARMNAME"))})
            End If
        Next

        ' Rows are appended to this table as it stands; nothing here clears it, so each call adds
        ' to the rows already present.
        Dim dtTimeseries As DataTable = dsLSPC.Tables("WRDB_PS_Timeseries")

        With dgTimeseries
            ' Timeseries columns 5, 6 and 7 are Flow, Load and Date, following the column order of
            ' the CREATE TABLE in Reset.
            For c As Integer = 5 To 6
                With .Columns(c).DefaultCellStyle
                    .Alignment = DataGridViewContentAlignment.MiddleRight
                    .Format = "N3"
                End With
            Next
            .Columns(7).DefaultCellStyle.Format = MyDateFormat
        End With

        With dgCrosstabProc
            ' Flow is read from grid column 5, and load values from columns 7, 9, 11 and onward;
            ' the even columns in between are skipped by the Step 2.
            Dim FlowCol As Integer = 5
            Dim lstMissingStations As New List(Of String)
            ' Stops one row short of RowCount, so the last grid row is never read.
            For rw As Integer = 0 To .RowCount - 2
                ' An empty flow cell counts as 0, and the value is scaled by the flow multiplier;
                ' for example, 2.5 with a multiplier of 1.547 gives 3.8675. This flow is repeated
                ' on every timeseries row produced from this grid row.
                Dim Flow As Double = Val(TestNull(.Item(FlowCol, rw).Value, 0)) * CDbl(txtFlowMult.Text)
                For c As Integer = FlowCol + 2 To .ColumnCount - 1 Step 2
                    If .Columns(c).Visible Then
                        Dim StaID As String = CStr(.Item("Station_ID", rw).Value)
                        Dim row As DataRow = dsLSPC.Tables("WRDB_Stations").Rows.Find(StaID)
                        ' Turns a load column name into the matching Stations column name, using
                        ' the same dash and space replacements that Reset applies to LABEL. For
                        ' example, "NH3-N-Load" becomes "NH3_N".
                        Dim ColName As String = .Columns(c).Name.Replace("-Load", "").Replace("-", "_").Replace(" ", "_")
                        ' A load column with no matching station column is skipped without a
                        ' message.
                        If dsLSPC.Tables("WRDB_Stations").Columns.Contains(ColName) Then
                            ' A station absent from the Stations tab is recorded once and reported
                            ' after the loop.
                            If row Is Nothing Then
                                If Not lstMissingStations.Contains(StaID) Then lstMissingStations.Add(StaID)
                            ElseIf CBool(TestNull(row(ColName), False)) Then
                                Dim LoadVal As Double = CDbl(TestNull(.Item(c, rw).Value, 0) * txtLoadMult.Text)
                                ' Only "-Load" is removed from the header, so the header text must
                                ' equal a ModelParm LABEL exactly, or the lookup throws.
                                Dim arParm As String() = dictParm(.Columns(c).HeaderText.Replace("-Load", ""))
                                Dim dtDate As Date = CDate(.Item("Date_Time", rw).Value)
                                ' Stairstep mode writes two rows holding the same flow and load,
                                ' one on the first day and one on the last day of the value's
                                ' month. For example, a value dated the 17th of a 30-day month
                                ' yields rows on day 1 and day 30, so the series is flat across
                                ' the month.
                                If chkStairstep.Checked Then
                                    Dim dtStart As New Date(dtDate.Year, dtDate.Month, 1)
                                    Dim dtEnd As Date = dtStart.AddMonths(1).AddDays(-1)
                                    ' Values fill the table by position: grid columns 0, 2 and 3
                                    ' become SubBasin, Permit and Pipe, so this order has to match
                                    ' the table's column order.
                                    dtTimeseries.Rows.Add(.Item(0, rw).Value, .Item(2, rw).Value, .Item(3, rw).Value, arParm(0), arParm(1), Flow, LoadVal, dtStart)
                                    dtTimeseries.Rows.Add(.Item(0, rw).Value, .Item(2, rw).Value, .Item(3, rw).Value, arParm(0), arParm(1), Flow, LoadVal, dtEnd)
                                Else
                                    dtTimeseries.Rows.Add(.Item(0, rw).Value, .Item(2, rw).Value, .Item(3, rw).Value, arParm(0), arParm(1), Flow, LoadVal, dtDate)
                                End If
                            End If
                        End If
                    End If
                Next
                ' Progress is reported and cancellation is checked once per grid row; a cancelled
                ' run keeps the rows added so far.
                modWRDB.MainForm.WriteProgress("Creating timeseries...", rw, .RowCount - 1, True)
                If Cancellation.IsCancellationRequested() Then Exit For
            Next
            modWRDB.MainForm.WriteProgress()

            If lstMissingStations.Count > 0 Then
                Dim s As String = ""
                For Each sta As String In lstMissingStations
                    s = s & sta & vbCr
                Next
                ' Stations are added only when the user answers OK, and the timeseries still has
                ' to be rebuilt once parameters have been ticked for them.
                If WarningMsg(String.Format("The following stations were found in the Crosstab table but are not included on the Stations tab so they could not be sent to the Timeseries table:\n\n{0}\nDo you want WRDB to automatically add these stations? If you, you'll still need to select the desired parameters and then recreate the timeseries.", s), "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                    For Each sta As String In lstMissingStations
                        ' Only Station_ID is set on each new row, and the row stays a pending
                        ' change in dsLSPC; dgStations_Validated is the handler that pushes such
                        ' changes through daStations.
                        dsLSPC.Tables("WRDB_Stations").Rows.Add(sta)
                    Next
                End If
            End If
        End With

        With dgTimeseries
            .Update()
            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            .PerformLayout()
        End With
    End Sub

    Private Sub dg_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgStations.CellValueChanged, dgPCodes.CellValueChanged, dgDefaults.CellValueChanged
        'If user changes anything on Stations, PCodes, or Defaults tabs then mark crosstab as needing an update
        CrossTabRawNeedsUpdate = True
    End Sub

    ''' <summary>
    ''' Changing the date range also marks the raw crosstab as stale.
    ''' </summary>
    Private Sub dt_ValueChanged(sender As Object, e As EventArgs) Handles dtStartDate.ValueChanged, dtEndDate.ValueChanged
        CrossTabRawNeedsUpdate = True
    End Sub

    ''' <summary>
    ''' Saves pending station edits when the grid validates. GetChanges returns Nothing when there
    ''' is nothing to save, and AcceptChanges after Update keeps saved rows from being sent again.
    ''' If Update fails, the changes stay pending and the user is told about the error.
    ''' </summary>
    Private Sub dgStations_Validated(sender As Object, e As EventArgs) Handles dgStations.Validated

        Try
            Dim dt As DataTable = dsLSPC.Tables("WRDB_Stations")
            If dt.GetChanges Is Nothing Then Return
            daStations.Update(dt)
            dt.AcceptChanges()
        Catch ex As Exception
            frmError.ErrorMsg("Unable to update Access database table; please close tool and reopen to try again.", ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same save pattern as dgStations_Validated, applied to WRDB_PCodes through daPCodes.
    ''' </summary>
    Private Sub dgPCodes_Validated(sender As Object, e As EventArgs) Handles dgPCodes.Validated

        Try
            Dim dt As DataTable = dsLSPC.Tables("WRDB_PCodes")
            If dt.GetChanges Is Nothing Then Return
            daPCodes.Update(dt)
            dt.AcceptChanges()
        Catch ex As Exception
            frmError.ErrorMsg("Unable to update Access database table; please close tool and reopen to try again.", ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same save pattern as dgStations_Validated, applied to WRDB_Defaults through
    ''' daDefaults.
    ''' </summary>
    Private Sub dgDefaults_Validated(sender As Object, e As EventArgs) Handles dgDefaults.Validated

        Try
            Dim dt As DataTable = dsLSPC.Tables("WRDB_Defaults")
            If dt.GetChanges Is Nothing Then Return
            daDefaults.Update(dt)
            dt.AcceptChanges()
        Catch ex As Exception
            frmError.ErrorMsg("Unable to update Access database table; please close tool and reopen to try again.", ex, Nothing)
        End Try

    End Sub

    Private Sub dgvCrossTab_AfterContextMenu(sender As Object, e As ContextMenuEventArgs) Handles dgvCrossTabProc.AfterContextMenu
        ' Table styles are reapplied only after the all-columns context menu action.
        If e.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.AllColumns Then
            ApplyTableStyles()
        End If
    End Sub

    Private Sub dgCrosstabRaw_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgCrosstabRaw.CellEndEdit
        ' An edit to the raw crosstab recomputes station statistics at once and marks the
        ' processed crosstab as stale.
        CalcStationStats()
        CrossTabProcNeedsUpdate = True
    End Sub

    Private Sub dgCrosstabProc_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgCrosstabProc.CellEndEdit
        CrossTabProcModified = True
    End Sub

    Private Sub frmExportLSPC_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The form stays open whenever Cancellation.IsOKtoCancel returns False.
        e.Cancel = Not Cancellation.IsOKtoCancel()
    End Sub

    ''' <summary>
    ''' Each SaveSettingTbl call records one named value, and a single daSettings.Update at the end
    ''' writes them all to the database. The window position is saved under the key "WRDB6".
    ''' </summary>
    Private Sub frmExportLSPC_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            modCommon.SaveWindowPos("WRDB6", Me)

            SaveSettingTbl("Stairstep", chkStairstep.Checked)
            SaveSettingTbl("AddMissing", chkAddMissing.Checked)
            SaveSettingTbl("Multiplier", txtMult.Text)
            SaveSettingTbl("FlowMult", txtFlowMult.Text)
            SaveSettingTbl("LoadMult", txtLoadMult.Text)

            SaveSettingTbl("AddMissing", chkAddMissing.Checked)
            SaveSettingTbl("MaxMissing", txtMaxMissing.Text)
            SaveSettingTbl("chkOutlier", chkOutlier.Checked)
            SaveSettingTbl("Outlier", txtOutlier.Text)

            SaveSettingTbl("FlowPCode", cboFlowPCode.Text)
            SaveSettingTbl("NOrganParm", cboNOrgan.Text)
            SaveSettingTbl("NH3Parm", cboNH3.Text)
            SaveSettingTbl("NOXParm", cboNOX.Text)
            SaveSettingTbl("NTotalParm", cboNTotal.Text)
            SaveSettingTbl("POrganParm", cboPOrgan.Text)
            SaveSettingTbl("POrthoParm", cboPOrtho.Text)
            SaveSettingTbl("PTotalParm", cboPTotal.Text)

            SaveSettingTbl("NOrganPct", txtNOrgan.Text) 'Outdated but save so if tool rolled back the values will still be present 
            SaveSettingTbl("NH3Pct", txtNH3.Text)
            SaveSettingTbl("NOXPct", txtNOX.Text)
            SaveSettingTbl("POrganPct", txtPOrgan.Text)
            SaveSettingTbl("POrthoPct", txtPOrtho.Text)

            ' The guard skips the write when WRDB_Settings is not loaded in dsLSPC.
            If dsLSPC.Tables.Contains("WRDB_Settings") Then daSettings.Update(dsLSPC.Tables("WRDB_Settings"))

        Catch ex As Exception
            frmError.ErrorMsg("Unable to update Access database table; please close tool and reopen to try again.", ex, Nothing)
        End Try

    End Sub

    Private Sub frmExportLSPC_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The Static local keeps its value between calls on this form instance, so the popup
        ' appears only on the first Shown.
        Static alreadyShown As Boolean = False

        If Not alreadyShown Then    'Only show the popup the first time the form is shown to the user (avoids annoyance)
            frmInfoMsg.ShowInfoMsg("Export to LSPC", "Recent enhancements to the LSPC export tool include a more sophisticated set of rules deciding how speciation is handled when observed data are missing but monthly average data are available.")
        End If
        alreadyShown = True

    End Sub

    ''' <summary>
    ''' Fills an empty processed cell with the mean of the nearest earlier and later raw values for
    ''' the same station and returns True when a value is written. Example: the station's raw rows
    ''' are 4, blank, blank (the target), 6. GetPrior returns 4 with NumPrior 1, and GetNext returns
    ''' 6 with NumNext 0, so the run is 1+0+1 = 2. With txtMaxMissing at 2 the cell becomes 5.
    ''' </summary>
    Private Function GetMissing(columnIndex As Integer, rowIndex As Integer) As Boolean
        With dgCrosstabProc
            Dim NumPrior As Integer = 0
            Dim NumNext As Integer = 0
            Dim PriorVal As Single = GetPrior(columnIndex, rowIndex, NumPrior)
            Dim NextVal As Single = GetNext(columnIndex, rowIndex, NumNext)
            ' Returns False unless both neighbours are found and the gap, counting the target
            ' cell, is no longer than txtMaxMissing.
            If PriorVal = -1 Or NextVal = -1 Or NumPrior + NumNext + 1 > CDbl(txtMaxMissing.Text) Then
                Return False
            Else
                With .Item(columnIndex, rowIndex)
                    If PriorVal = -1 And NextVal = -1 Then
                        Return False
                    ElseIf PriorVal = -1 Then
                        .Value = NextVal
                        Return True
                    ElseIf NextVal = -1 Then
                        .Value = PriorVal
                        Return True
                    Else
                        ' This is a plain mean of the two neighbours and is not weighted by
                        ' distance.
                        .Value = (PriorVal + NextVal) / 2
                        Return True
                    End If
                End With
            End If
        End With
    End Function

    ''' <summary>
    ''' Scans down dgCrosstabRaw through rows of the same station, skipping blank cells, and returns
    ''' the first value found. NumMissing counts the blank rows skipped. It returns -1 once another
    ''' station's row or the end of the grid is reached, so each station's rows must be contiguous.
    ''' </summary>
    Private Function GetNext(columnIndex As Integer, rowIndex As Integer, ByRef NumMissing As Integer) As Single
        With dgCrosstabRaw
            Dim StaID As String = CStr(.Item("Station_ID", rowIndex).Value)
            For r As Integer = rowIndex + 1 To .RowCount - 1
                If .Item("Station_ID", r).Value = StaID Then
                    If TestNull(.Item(columnIndex, r).Value, "").ToString <> "" Then
                        ' For example, with the target at row 10 and the first value at row 12,
                        ' NumMissing is 1.
                        NumMissing = r - rowIndex - 1
                        Return CSng(.Item(columnIndex, r).Value)
                    End If
                Else
                    NumMissing = r - rowIndex - 1
                    Return -1
                End If
            Next
            NumMissing = .RowCount - rowIndex - 1
            Return -1
        End With
    End Function

    ''' <summary>
    ''' Mirrors GetNext going upward, but it also passes over italic cells, so values already
    ''' estimated are never used as the earlier anchor.
    ''' </summary>
    Private Function GetPrior(columnIndex As Integer, rowIndex As Integer, ByRef NumMissing As Integer) As Single
        With dgCrosstabRaw
            Dim StaID As String = CStr(.Item("Station_ID", rowIndex).Value)
            For r As Integer = rowIndex - 1 To 0 Step -1
                If .Item("Station_ID", r).Value = StaID Then
                    Dim IsItalic As Boolean = .Item(columnIndex, r).Style.Font IsNot Nothing AndAlso .Item(columnIndex, r).Style.Font.Italic
                    If TestNull(.Item(columnIndex, r).Value, "").ToString <> "" And Not IsItalic Then
                        NumMissing = rowIndex - r - 1
                        Return CSng(.Item(columnIndex, r).Value)
                    End If
                Else
                    NumMissing = rowIndex - r - 1
                    Return -1
                End If
            Next
            NumMissing = rowIndex - 1
            Return -1
        End With
    End Function

    ''' <summary>
    ''' Returns SettingValue for the named setting, or DefaultValue when no row exists. Rows.Find
    ''' depends on the primary key that Reset sets on SettingName.
    ''' </summary>
    Private Function GetSettingTbl(ByVal Name As String, ByVal DefaultValue As String) As String

        Try
            Dim row As DataRow = dsLSPC.Tables("WRDB_Settings").Rows.Find(Name)
            If row Is Nothing Then
                Return DefaultValue
            Else
                Return row("SettingValue")
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Function

    ''' <summary>
    ''' An italic font on a processed cell is what marks it as estimated; a cell with no style font
    ''' counts as not estimated.
    ''' </summary>
    Private Function IsEstimated(columnIndex As Integer, rowIndex As Integer) As Boolean
        With dgCrosstabProc
            Return .Item(columnIndex, rowIndex).Style.Font IsNot Nothing AndAlso .Item(columnIndex, rowIndex).Style.Font.Italic
        End With
    End Function

    ''' <summary>
    ''' Does the same check as the overload above, with the column given by name.
    ''' </summary>
    Private Function IsEstimated(columnName As String, rowIndex As Integer) As Boolean
        With dgCrosstabProc
            Return .Item(columnName, rowIndex).Style.Font IsNot Nothing AndAlso .Item(columnName, rowIndex).Style.Font.Italic
        End With
    End Function

    ''' <summary>
    ''' Returns True when at least one of the named columns is not estimated on the row, and False
    ''' when all are estimated or no names are given.
    ''' </summary>
    Private Function IsFound(rowIndex As Integer, ParamArray columnNames() As String) As Boolean
        With dgCrosstabProc
            For Each colName As String In columnNames
                If Not IsEstimated(colName, rowIndex) Then Return True
            Next
            Return False
        End With
    End Function

    ''' <summary>
    ''' Returns True when at least one named cell has an explicit font without underline. A cell
    ''' with no style font does not count, so only styled, non-underlined cells qualify.
    ''' </summary>
    Private Function IsNonDefault(rowIndex As Integer, ParamArray columnNames() As String) As Boolean
        With dgCrosstabProc
            For Each colName As String In columnNames
                If .Item(colName, rowIndex).Style.Font IsNot Nothing AndAlso Not .Item(colName, rowIndex).Style.Font.Underline Then Return True
            Next
            Return False
        End With
    End Function

    Private Sub lnkWarnings_Click(sender As Object, e As EventArgs) Handles lnkWarnings.Click

        ' Opens the export log in the project temp folder when that file exists; otherwise the
        ' click does nothing.
        Dim strFile As String = IO.Path.Combine(clsProject.TempPathRoot, "LSPC Export.txt")
        If My.Computer.FileSystem.FileExists(strFile) Then StartProcess(strFile, Nothing)

    End Sub

    Private Sub RefreshStationStats()
        Try
            ' Returns without redrawing until a station, a statistic type and the statistics
            ' dictionary are all available.
            If cboStationID.Text = "" Or dictStationStats Is Nothing Or cboStatType.Text = "" Then Exit Sub

            With zgStationStats.GraphPane
                .CurveList.Clear()
                .Legend.Position = LegendPos.BottomCenter
                .Legend.IsVisible = True
                .XAxis.Title.Text = "Month"
                .XAxis.Type = AxisType.Text
                ' Thirteen category labels: one for each month plus a final whole-record category.
                .XAxis.Scale.TextLabels = New String() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec", "All Data"}
                .YAxis.Title.Text = cboStatistic.Text
                .Title.Text = cboStatType.Text & " at " & cboStationID.Text
            End With

            ' The rotator gives each series the next colour and symbol in turn.
            Dim csr As New ColorSymbolRotator
            dgStationStats.Rows.Clear()
            ' Flow is always plotted, using the Conc statistic type whatever cboStatType shows.
            AddStatRow(cboStationID.Text, enumStatType.Conc, "Flow", csr.NextColor, csr.NextSymbol)

            For Each Parm As String In lstParm
                Dim row As DataRow = dsLSPC.Tables("WRDB_Stations").Rows.Find(cboStationID.Text)
                ' A parameter is plotted only when the selected station's tick box for it is set;
                ' a null tick box counts as unset.
                If row IsNot Nothing AndAlso CBool(TestNull(row(Parm.Replace("-", "_")), False)) Then
                    ' The combo's item order must follow the enumStatType order, because
                    ' SelectedIndex is cast straight to the enum.
                    Dim StatType As enumStatType = CType(cboStatType.SelectedIndex, enumStatType)
                    AddStatRow(cboStationID.Text, StatType, Parm.Replace("-", "_"), csr.NextColor, csr.NextSymbol)
                End If
            Next

            zgStationStats.AxisChange()
            zgStationStats.Refresh()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Drops and recreates the five tool tables, reloads four of them into dsLSPC, and rebinds the
    ''' grids. It returns False after reporting any error, and the Finally block always clears the
    ''' progress display.
    ''' </summary>
    Private Function Reset() As Boolean
        Try
            modWRDB.MainForm.WriteProgress("Resetting tables in LSPC database...", False)
            With DB
                .DropTable("WRDB_Stations")
                Dim sql As String = "CREATE TABLE WRDB_Stations (Station_ID VARCHAR(25), SubBasin VARCHAR(10)"
                Dim lstFields As New List(Of String)
                For Each r As DataRow In dsLSPC.Tables("ModelParm").Rows
                    ' Applies the same replacements that CreateTimeseries uses on crosstab
                    ' headers, so a label such as "NO3-N" becomes the tick-box column NO3_N.
                    Dim fld As String = r("LABEL").ToString.Replace("-", "_").Replace(" ", "_")
                    lstFields.Add(fld)
                    sql &= String.Format(", {0} LOGICAL", fld)
                Next
                sql &= ", PRIMARY KEY (Station_ID))"
                .ExecuteNonQuery(sql)
                Application.DoEvents()

                .DropTable("WRDB_PCodes")
                .ExecuteNonQuery("CREATE TABLE WRDB_PCodes (Parm VARCHAR(50),PCode_Conc VARCHAR(10),PCode_Load VARCHAR(10), PRIMARY KEY (Parm))")
                Application.DoEvents()

                .DropTable("WRDB_Defaults")
                .ExecuteNonQuery("CREATE TABLE WRDB_Defaults (Parm VARCHAR(50), January DOUBLE, February DOUBLE, March DOUBLE, April DOUBLE, May DOUBLE, June DOUBLE, July DOUBLE, August DOUBLE, September DOUBLE, October DOUBLE, November DOUBLE, December DOUBLE, PRIMARY KEY (Parm))")
                Application.DoEvents()

                .DropTable("WRDB_PS_Timeseries")
                ' No primary key is defined here, and the column order is what CreateTimeseries
                ' relies on when it adds rows by position.
                .ExecuteNonQuery("CREATE TABLE WRDB_PS_Timeseries (SubBasin INTEGER, Permit VARCHAR(255), Pipe VARCHAR(255), Parm VARCHAR(50), Name VARCHAR(255), Flow DOUBLE, Load DOUBLE, [Date] DATETIME)")
                Application.DoEvents()

                .DropTable("WRDB_Settings")
                .ExecuteNonQuery("CREATE TABLE WRDB_Settings (SettingName VARCHAR(25), SettingValue VARCHAR(255), PRIMARY KEY (SettingName))")

                Using cn As DbConnection = modWRDB.Project.DB.CreateConnection()
                    cn.Open()
                    ' Existing DataTables are removed first so that AddTable loads the recreated
                    ' schemas into dsLSPC.
                    If dsLSPC.Tables.Contains("WRDB_Stations") Then dsLSPC.Tables.Remove("WRDB_Stations")
                    If dsLSPC.Tables.Contains("WRDB_PCodes") Then dsLSPC.Tables.Remove("WRDB_PCodes")
                    If dsLSPC.Tables.Contains("WRDB_Defaults") Then dsLSPC.Tables.Remove("WRDB_Defaults")
                    If dsLSPC.Tables.Contains("WRDB_Settings") Then dsLSPC.Tables.Remove("WRDB_Settings")

                    daStations = .AddTable(dsLSPC, "WRDB_Stations")
                    daPCodes = .AddTable(dsLSPC, "WRDB_PCodes")
                    daDefaults = .AddTable(dsLSPC, "WRDB_Defaults")
                    daSettings = .AddTable(dsLSPC, "WRDB_Settings")

                    Dim bs As BindingSource

                    ' The first-column primary keys are what make Rows.Find work on these tables.
                    With dsLSPC.Tables("WRDB_Stations")
                        .PrimaryKey = New DataColumn() {.Columns(0)}
                    End With
                    With dsLSPC.Tables("WRDB_PCodes")
                        .PrimaryKey = New DataColumn() {.Columns(0)}
                    End With
                    With dsLSPC.Tables("WRDB_Defaults")
                        .PrimaryKey = New DataColumn() {.Columns(0)}
                    End With
                    With dsLSPC.Tables("WRDB_Settings")
                        .PrimaryKey = New DataColumn() {.Columns(0)}
                    End With

                    bs = New BindingSource(dsLSPC, "WRDB_PCodes")
                    dgPCodes.DataSource = bs
                    With dsLSPC.Tables("WRDB_PCodes")
                        ' Seeds one PCodes row per ModelParm label with both codes null, then
                        ' saves them immediately.
                        For Each s As String In DB.GetRecordList("ModelParm", "LABEL", "")
                            .Rows.Add(s, DBNull.Value, DBNull.Value)
                        Next
                        daPCodes.Update(dsLSPC.Tables("WRDB_PCodes"))
                        .AcceptChanges()
                    End With

                    bs = New BindingSource(dsLSPC, "WRDB_Defaults")
                    dgDefaults.DataSource = bs
                    With dsLSPC.Tables("WRDB_Defaults")
                        ' Seeds a Flow row and then one row per other label, with 100 in every
                        ' month. The case-insensitive FLOW test keeps a label named Flow from
                        ' being added a second time.
                        .Rows.Add("Flow", 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100)
                        For Each s As String In DB.GetRecordList("ModelParm", "LABEL", "")
                            If s.ToUpper <> "FLOW" Then .Rows.Add(s, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100)
                        Next
                        daDefaults.Update(dsLSPC.Tables("WRDB_Defaults"))
                        .AcceptChanges()
                    End With

                    Dim dtStations As DataTable = dsLSPC.Tables("WRDB_Stations")
                    ' The recreated Stations table starts with no rows; stations are entered on
                    ' the Stations tab.
                    daStations.Update(dsLSPC.Tables("WRDB_Stations"))
                    dtStations.AcceptChanges()

                    With dsLSPC.Tables("WRDB_Settings")
                        .PrimaryKey = New DataColumn() {.Columns(0)}
                    End With

                    dgCrosstabRaw.Rows.Clear()
                    dgCrosstabProc.Rows.Clear()
                    ' The grids are bound straight to the tables here, replacing the
                    ' BindingSources assigned above.
                    dgStations.DataSource = dsLSPC.Tables("WRDB_Stations")
                    dgPCodes.DataSource = dsLSPC.Tables("WRDB_PCodes")
                    dgDefaults.DataSource = dsLSPC.Tables("WRDB_Defaults")
                    dgTimeseries.DataSource = dsLSPC.Tables("WRDB_PS_TimeSeries")
                End Using
            End With
            Return True
        Catch ex As Exception
            frmError.ErrorMsg("Unable to update Access database table; please close tool and reopen to try again.", ex, Nothing)
            Return False
        Finally
            modWRDB.MainForm.WriteProgress()
        End Try
    End Function

End Class
