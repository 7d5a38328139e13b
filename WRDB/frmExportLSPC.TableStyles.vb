' Colours the processed crosstab grid so each flow, concentration and load cell shows whether it
' was found, estimated, computed, defaulted or flagged as an outlier. When the add-missing option
' is checked, it also fills gaps and applies phosphorus and nitrogen speciation, logging each
' change to a warnings text file. It relies on state shared with the rest of the form class: the
' grid dgCrosstabProc, the dataset dsLSPC, the per-station statistics in dictStationStats and the
' helpers GetMissing, IsFound and IsNonDefault. The last region holds small handlers that clear
' the LSPC timeseries table or grid, open the database file and close the form.
Imports System.IO
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

#Region "Apply Table Styles"

    ''' <summary>
    ''' Walks every data row in a fixed order: flow cell, concentration/load pairs, tooltip and
    ''' legend pass, phosphorus speciation, nitrogen speciation, then progress. Each row's filled
    ''' flow value feeds the later concentration, load and speciation maths. Cell kinds are told
    ''' apart only by reference identity with the style objects created here, so every cell must be
    ''' given one of these exact instances rather than a copy.
    ''' </summary>
    Private Sub ApplyTableStyles()

        ' Stays Nothing unless missing values are being added, and every write below checks for
        ' Nothing, so no warnings file is produced in display-only mode.
        Dim OutFile As StreamWriter = Nothing

        Try
            ' Both indicators stay hidden while styling runs; the Finally block shows the warnings
            ' link again, and the outlier label returns only if some cell was flagged.
            Me.lnkWarnings.Visible = False
            Me.lblOutliersFound.Visible = False

            ' open writer, if adding missing value
            If chkAddMissing.Checked Then
                ' StreamWriter opened on a path overwrites any earlier file, so the file holds
                ' warnings from this run only.
                OutFile = New StreamWriter(IO.Path.Combine(clsProject.TempPathRoot, "LSPC Export.txt"))
                OutFile.WriteLine("Warnings and errors associated with LSPC export operation performed on " & Now() & vbNewLine)
            End If

            ' Set by any flow, concentration or load outlier in any row, and read once after the
            ' loop.
            Dim Outliers As Boolean = False

            With Me.dgCrosstabProc

                ' define cell formats
                Dim nStyle As New DataGridViewCellStyle(.DefaultCellStyle)
                ' Base numeric style copied from the grid default: right-aligned with three
                ' decimals, so 12.3456 shows as 12.346.
                With nStyle
                    .Alignment = DataGridViewContentAlignment.MiddleRight
                    .Format = "N3"
                End With
                ' Every derived style starts as a copy of nStyle, so it keeps alignment and format
                ' and differs only in colour or font.
                Dim eStyle As New DataGridViewCellStyle(nStyle)
                eStyle.BackColor = Color.LightGreen
                Dim mStyle As New DataGridViewCellStyle(nStyle)
                With mStyle
                    .BackColor = Color.Red
                    .Font = New Font(.Font, FontStyle.Bold)
                End With
                Dim dStyle As New DataGridViewCellStyle(nStyle)
                dStyle.BackColor = Color.Pink
                Dim aStyle As New DataGridViewCellStyle(nStyle)
                With aStyle
                    .BackColor = Color.LightGray
                    .Font = New Font(aStyle.Font, FontStyle.Italic)
                End With
                Dim cStyle As New DataGridViewCellStyle(nStyle)
                With cStyle
                    .BackColor = Color.CornflowerBlue
                    .Font = New Font(aStyle.Font, FontStyle.Italic)
                End With
                Dim mmStyle As New DataGridViewCellStyle(nStyle)
                With mmStyle
                    .BackColor = Color.Gold
                    .Font = New Font(aStyle.Font, FontStyle.Italic)
                End With
                Dim dfStyle As New DataGridViewCellStyle(nStyle)
                With dfStyle
                    .BackColor = Color.Goldenrod
                    ' Adding the two flag values (Italic 2, Underline 4) gives 6, the same as
                    ' Or-ing them, because the bits do not overlap.
                    .Font = New Font(aStyle.Font, FontStyle.Underline + FontStyle.Italic)
                End With

                Dim sStyle As New DataGridViewCellStyle(nStyle)
                With sStyle
                    .BackColor = Color.Cyan
                    .Font = New Font(aStyle.Font, FontStyle.Italic)
                End With

                Dim noStyle As New DataGridViewCellStyle
                noStyle.BackColor = Color.LightCoral
                ' Built empty rather than from nStyle, so only the back colour is set and other
                ' properties fall back to the grid's inherited styles.
                Dim zhStyle As New DataGridViewCellStyle
                zhStyle.BackColor = Color.PaleVioletRed
                Dim oRedStyle As New DataGridViewCellStyle(nStyle)
                With oRedStyle
                    .BackColor = Color.DarkRed
                    .ForeColor = Color.Yellow
                    .Font = New Font(aStyle.Font, FontStyle.Bold)
                End With

                ' style the legend to indicate what is included
                With Me.lblLegendFound
                    ' Legend labels take their colours and fonts from the matching cell styles so
                    ' the key matches the grid, and all start hidden; the tooltip pass shows a
                    ' label only when a cell of that kind appears.
                    .BackColor = eStyle.BackColor
                    .Visible = False
                End With
                With Me.lblLegendMissing
                    .BackColor = mStyle.BackColor
                    .Visible = False
                End With
                With Me.lblLegendComputed
                    .BackColor = cStyle.BackColor
                    .Font = cStyle.Font
                    .Visible = False
                End With
                With Me.lblLegendAverage
                    .BackColor = aStyle.BackColor
                    .Font = aStyle.Font
                    .Visible = False
                End With
                With Me.lblLegendDefaults
                    .BackColor = dfStyle.BackColor
                    .Font = dfStyle.Font
                    .Visible = False
                End With
                With Me.lblLegendMonthly
                    .BackColor = mmStyle.BackColor
                    .Visible = False
                End With
                With Me.lblLegendNoFlow
                    .BackColor = noStyle.BackColor
                    .Visible = False
                End With
                With Me.lblLegendNoConc
                    .BackColor = dStyle.BackColor
                    .Visible = False
                End With
                With Me.lblLegendZeroFlow
                    .BackColor = zhStyle.BackColor
                    .Visible = False
                End With
                With Me.lblLegendOutlier
                    .BackColor = oRedStyle.BackColor
                    .Visible = False
                End With
                With Me.lblLegendOutlier
                    .ForeColor = oRedStyle.ForeColor
                    .Font = oRedStyle.Font
                    .Visible = False
                End With
                With Me.lblLegendSpeciation
                    .BackColor = sStyle.BackColor
                    .Font = sStyle.Font
                    .Visible = False
                End With

                ' set style for params with data
                Dim mult As Double = Val(Me.txtMult.Text)
                ' Column 4 holds the date, column 5 the flow, and from column 6 the columns come
                ' in concentration/load pairs (col, col + 1), which the Step 2 loops rely on.
                Dim FirstParamCol As Integer = 5
                ' Stops before the final grid row, so that row is never styled.
                For row As Integer = 0 To .RowCount - 2
                    Dim statid As String = .Item("Station_ID", row).Value
                    Dim drStat As DataRow = dsLSPC.Tables("WRDB_Stations").Rows.Find(statid)
                    Dim dte As Date = .Item(4, row).Value
                    ' TestNull turns an empty flow into -1, which is the missing marker tested
                    ' next.
                    Dim fval As Double = Val(modCommon.TestNull(.Item(FirstParamCol, row).Value, -1))
                    If Me.chkAddMissing.Checked Then
                        ' flow
                        With .Item(FirstParamCol, row)
                            If fval = -1 Then
                                ' After GetMissing returns True, fval is read back from the cell,
                                ' so whatever value the cell now holds drives the outlier test and
                                ' every later load and concentration calculation in this row.
                                If GetMissing(FirstParamCol, row) Then
                                    ' flow value could not be calculated; will be set to zero during export
                                    .Style = aStyle
                                    fval = .Value
                                Else
                                    ' get flow estmate
                                    fval = dictStationStats(statid)("Flow")(0, dte.Month).Avg
                                    ' Missing flow takes the station's average for that month
                                    ' (index (0, month)). The style records whether those
                                    ' statistics came from defaults or from observed data.
                                    .Value = fval
                                    If dictStationStats(statid)("Flow")(0, dte.Month).Source = clsStats.enumSource.Defaults Then
                                        .Style = dfStyle
                                    Else
                                        .Style = mmStyle
                                    End If
                                End If
                            Else
                                .Style = eStyle
                            End If

                            ' Outlier band is the monthly mean plus or minus StdDev times the
                            ' factor in txtOutlier. With mean 10, StdDev 2 and factor 3 the band
                            ' is 4 to 16, so 17 is flagged. A zero StdDev or a non-numeric factor
                            ' (Val gives 0) makes the delta 0, which skips the test.
                            Dim flowStats As clsStats = dictStationStats(statid)("Flow")(0, dte.Month)
                            Dim OutlierDelta As Double = flowStats.StdDev * Val(Me.txtOutlier.Text)
                            Dim OutlierMin As Double = flowStats.Avg - OutlierDelta
                            Dim OutlierMax As Double = flowStats.Avg + OutlierDelta
                            If Me.chkOutlier.Checked And OutlierDelta > 0 And (fval < OutlierMin Or fval > OutlierMax) Then
                                ' The outlier style replaces whatever fill style was set just
                                ' above, so the tooltip will report the outlier rather than how
                                ' the value was filled.
                                .Style = oRedStyle
                                Outliers = True
                            End If
                        End With
                        ' conc/load data
                        For col As Integer = FirstParamCol + 1 To .ColumnCount - 1 Step 2
                            ' Hidden parameter pairs are skipped entirely and keep whatever style
                            ' they already had.
                            If .Columns(col).Visible Then
                                ' Turns the column name into the dictionary key, for example
                                ' "NH3-N-Conc" becomes "NH3-N" and then "NH3_N".
                                Dim paramcode As String = .Columns(col).Name.Replace("-Conc", "").Replace("-", "_").Replace(" ", "_")
                                Dim statparam As clsStats = dictStationStats(statid)(paramcode)(0, dte.Month)
                                Dim statall As clsStats = dictStationStats(statid)(paramcode)(0, 0)
                                ' Reset to the plain numeric style first, so a style from an
                                ' earlier pass cannot survive and be mistaken for a fill kind in
                                ' the identity checks below.
                                .Item(col, row).Style = nStyle
                                ' Both concentration and load use -1 for empty; the load sits in
                                ' the column right after its concentration.
                                Dim pval As Double = modCommon.TestNull(.Item(col, row).Value, -1)
                                Dim lval As Double = modCommon.TestNull(Me.dgCrosstabProc.Item(col + 1, row).Value, -1)
                                With .Item(col, row)
                                    ' A zero concentration counts as missing, just like an empty
                                    ' one.
                                    If pval = -1 Or pval = 0 Then
                                        ' Concentration is back-calculated as load / flow / mult.
                                        ' With load 50, flow 10 and mult 5 it gives 1. Both load
                                        ' and flow must be positive, so zero or missing flow never
                                        ' divides here.
                                        If lval > 0 And fval > 0 Then
                                            ' conc can be back-calculated
                                            pval = lval / fval / mult
                                            .Value = pval
                                            .Style = cStyle
                                        ElseIf GetMissing(col, row) Then
                                            ' Value will be set to zero on export, but is missing from timeseries - eg, PH - nothing we can do
                                            pval = .Value
                                            .Value = pval
                                            ' Marked as filled by the gap estimate, keeping the
                                            ' value the cell already holds after GetMissing.
                                            .Style = aStyle
                                        Else
                                            ' if no values at all for parameter, get default concentration
                                            If statall.Items.Count = 0 Then
                                                ' The (0, 0) statistics having no items means the
                                                ' parameter has no data at this station, so a
                                                ' default is looked up by its code with underscores
                                                ' turned back into hyphens ("NH3_N" to "NH3-N"). The
                                                ' month number picks the default table column, and a
                                                ' null default becomes 0.
                                                Dim dcRow As DataRow = dsLSPC.Tables("WRDB_Defaults").Rows.Find(paramcode.Replace("_", "-"))
                                                If dcRow Is Nothing Then
                                                    ' No default row exists, so the cell is left
                                                    ' unfilled and marked missing.
                                                    .Style = mStyle
                                                Else
                                                    pval = modCommon.TestNull(dcRow(dte.Month), 0)
                                                    .Value = pval
                                                    .Style = dfStyle
                                                End If
                                            Else
                                                ' Get monthly mean
                                                pval = statparam.Avg
                                                ' Parameter has some data at this station, so the
                                                ' gap takes that month's mean.
                                                .Value = pval
                                                .Style = mmStyle
                                            End If
                                        End If
                                    End If

                                    ' The band is centred on this month's mean, with a half-width
                                    ' of the all-month StdDev times the factor. The test only runs
                                    ' when the monthly StdDev is positive.
                                    Dim oDelta As Double = statall.StdDev * Val(Me.txtOutlier.Text)
                                    If Me.chkOutlier.Checked And statparam.StdDev > 0 And (pval < statparam.Avg - oDelta Or pval > statparam.Avg + oDelta) Then
                                        .Style = oRedStyle
                                        Outliers = True
                                    End If
                                End With
                                With .Item(col + 1, row)
                                    ' Load filling runs after concentration filling because it
                                    ' uses pval, which may have just been estimated.
                                    If lval = -1 Or lval = 0 Then
                                        ' calculate missing loads - filling over no-flow days with zeros
                                        If fval = 0 Then
                                            ' Zero flow forces a zero load whatever the
                                            ' concentration.
                                            .Value = 0
                                            .Style = zhStyle
                                        ElseIf GetMissing(col + 1, row) Then
                                            .Style = aStyle
                                        Else
                                            ' Load = concentration × flow × mult, the reverse of
                                            ' the back-calculation above. With conc 1, flow 10 and
                                            ' mult 5 it gives 50.
                                            lval = pval * fval * mult
                                            .Value = lval
                                            .Style = cStyle
                                        End If
                                    End If
                                    ' Load statistics sit at first index 1, while concentration
                                    ' and flow use 0.
                                    statparam = dictStationStats(statid)(paramcode)(1, dte.Month)
                                    Dim oDelta As Double = statparam.StdDev * Val(Me.txtOutlier.Text)
                                    If Me.chkOutlier.Checked And statparam.StdDev > 0 And (lval < statparam.Avg - oDelta Or lval > statparam.Avg + oDelta) Then
                                        .Style = oRedStyle
                                        Outliers = True
                                    End If
                                End With
                            End If
                        Next
                    Else
                        ' Without filling, the only work is marking empty cells red. This loop
                        ' starts at FirstParamCol + 2, so it checks columns 7, 9, 11 and so on.
                        If .Item(FirstParamCol, row).Value Is Nothing Then .Item(FirstParamCol, row).Style = mStyle
                        For col As Integer = FirstParamCol + 2 To .ColumnCount - 1 Step 2
                            If .Item(col, row).Value Is Nothing Then .Item(col, row).Style = mStyle
                        Next
                    End If

                    ' add tooltips and legend - set tooltips even if not applying table style
                    For col As Integer = FirstParamCol To .ColumnCount - 1
                        With .Item(col, row)
                            ' Classification compares style references, not colours. Cells left
                            ' with nStyle or a style not listed here get an empty tooltip and no
                            ' legend entry.
                            If .Style Is eStyle Then
                                .ToolTipText = ""
                                Me.lblLegendFound.Visible = True
                            ElseIf .Style Is aStyle Then
                                .ToolTipText = "Missing value was estimated from average of values before and after"
                                Me.lblLegendAverage.Visible = True
                            ElseIf .Style Is mStyle Then
                                .ToolTipText = "Missing value; no data found"
                                Me.lblLegendMissing.Visible = True
                            ElseIf .Style Is dfStyle Then
                                .ToolTipText = "Missing concentration was taken from default concentration"
                                Me.lblLegendDefaults.Visible = True
                            ElseIf .Style Is mmStyle Then
                                .ToolTipText = "Missing value was estimated from monthly average"
                                Me.lblLegendMonthly.Visible = True
                            ElseIf .Style Is zhStyle Then
                                .ToolTipText = "Load set to zero because flow is zero"
                                Me.lblLegendZeroFlow.Visible = True
                            ElseIf .Style Is cStyle Then
                                .ToolTipText = "Missing value was calculated from available concentration or load and flow"
                                Me.lblLegendComputed.Visible = True
                            ElseIf .Style Is oRedStyle Then
                                .ToolTipText = "This value was determined to be an outlier; please check"
                                Me.lblLegendOutlier.Visible = True
                            Else
                                .ToolTipText = ""
                            End If

                            ' Logs each explained cell as the short date, message, column name and
                            ' station. Empty tooltips are not logged.
                            If OutFile IsNot Nothing And .ToolTipText <> "" Then OutFile.WriteLine(String.Format("{0:d}: {1} for {2} at station {3}.", dte, .ToolTipText, .OwningColumn.Name, statid))
                        End With
                    Next

                    ' speciation checks
                    ' get column names
                    Dim P_Organ_Conc As String = Me.cboPOrgan.Text & "-Conc"
                    ' Column names come from the user's choice of species parameters plus the
                    ' suffix. Speciation only runs when all three phosphorus concentration columns
                    ' are visible.
                    Dim P_Ortho_Conc As String = Me.cboPOrtho.Text & "-Conc"
                    Dim P_Total_Conc As String = Me.cboPTotal.Text & "-Conc"
                    Dim P_Organ_Load As String = Me.cboPOrgan.Text & "-Load"
                    Dim P_Ortho_Load As String = Me.cboPOrtho.Text & "-Load"
                    Dim P_Total_Load As String = Me.cboPTotal.Text & "-Load"
                    Dim lstParams As New List(Of String)
                    Dim ToolTip As String = ""
                    Dim Values As New List(Of Double)

                    ' handle Phosphorous speciation
                    If Me.chkAddMissing.Checked And .Columns(P_Organ_Conc).Visible And .Columns(P_Ortho_Conc).Visible And .Columns(P_Total_Conc).Visible Then
                        ' Goes down a chain of cases. Both parts found gives the total as their
                        ' sum. Otherwise, if the total is found, the one missing part is found by
                        ' subtraction, or both parts by percentages. If neither holds,
                        ' IsNonDefault decides whether cell values that are not defaults may be
                        ' used the same way.
                        If IsFound(row, {P_Organ_Conc, P_Organ_Load}) And IsFound(row, {P_Ortho_Conc, P_Ortho_Load}) Then
                            ' Organ and Ortho are present, so use add them up
                            lstParams.Add(P_Total_Conc)
                            Values.Add(.Item(P_Organ_Conc, row).Value + .Item(P_Ortho_Conc, row).Value)
                            ToolTip = "Speciation override; total = sum of parts (totalled)"
                        Else
                            ' one or more are missing or zero, but we have total phosphorous
                            If IsFound(row, {P_Total_Conc, P_Total_Load}) Then
                                If IsFound(row, {P_Organ_Conc, P_Organ_Load}) Then
                                    ' total and organic are present, so get ortho by subtracting the others
                                    lstParams.Add(P_Ortho_Conc)
                                    ' With total 0.5 and organic 0.3, ortho becomes 0.2.
                                    Values.Add(.Item(P_Total_Conc, row).Value - .Item(P_Organ_Conc, row).Value)
                                    ToolTip = "Speciation override; total = sum of parts (back-calculated)"
                                ElseIf IsFound(row, {P_Ortho_Conc, P_Ortho_Load}) Then
                                    ' total and ortho are present, so get organic by subtracting the others
                                    lstParams.Add(P_Organ_Conc)
                                    Values.Add(.Item(P_Total_Conc, row).Value - .Item(P_Ortho_Conc, row).Value)
                                    ToolTip = "Speciation override; total = sum of parts (back-calculated)"
                                Else
                                    ' only total is present, so get the others by percentage
                                    lstParams.Add(P_Ortho_Conc)
                                    ' The split uses the user's percentages, which are not checked
                                    ' to add up to 100. With total 0.5, 40 % ortho and 60 %
                                    ' organic it gives 0.2 and 0.3.
                                    Values.Add(.Item(P_Total_Conc, row).Value * Val(Me.txtPOrtho.Text) / 100)
                                    lstParams.Add(P_Organ_Conc)
                                    Values.Add(.Item(P_Total_Conc, row).Value * Val(Me.txtPOrgan.Text) / 100)
                                    ToolTip = "Speciation override; total = sum of parts (percentages)"
                                End If
                            ElseIf IsNonDefault(row, {P_Organ_Conc}) And IsNonDefault(row, {P_Ortho_Conc}) Then
                                ' if the series do not contain default values, estimating is OK
                                lstParams.Add(P_Total_Conc)
                                ' Organic and ortho are both non-default, so their sum is used as
                                ' the total even though the found test failed.
                                Values.Add(.Item(P_Organ_Conc, row).Value + .Item(P_Ortho_Conc, row).Value)
                                ToolTip = "Speciation override for non-default; total = sum of parts (totalled)"
                            ElseIf IsNonDefault(row, {P_Total_Conc}) Then
                                If IsNonDefault(row, {P_Organ_Conc}) Then
                                    ' total and organic are present, so get ortho by subtracting the others
                                    lstParams.Add(P_Ortho_Conc)
                                    Values.Add(.Item(P_Total_Conc, row).Value - .Item(P_Organ_Conc, row).Value)
                                    ToolTip = "Speciation override for non-default; total = sum of parts (back-calculated)"
                                ElseIf IsNonDefault(row, {P_Ortho_Conc}) Then
                                    ' total and ortho are present, so get organic by subtracting the others
                                    lstParams.Add(P_Organ_Conc)
                                    Values.Add(.Item(P_Total_Conc, row).Value - .Item(P_Ortho_Conc, row).Value)
                                    ToolTip = "Speciation override for non-default; total = sum of parts (back-calculated)"
                                Else
                                    ' only total is present, so get the others by percentage
                                    lstParams.Add(P_Ortho_Conc)
                                    Values.Add(.Item(P_Total_Conc, row).Value * Val(Me.txtPOrtho.Text) / 100)
                                    lstParams.Add(P_Organ_Conc)
                                    Values.Add(.Item(P_Total_Conc, row).Value * Val(Me.txtPOrgan.Text) / 100)
                                    ToolTip = "Speciation override for non-default; total = sum of parts (percentages)"
                                End If
                            Else
                                ' Last case: the total is set to the sum of whatever organic and
                                ' ortho values the cells now hold, which may be estimates.
                                lstParams.Add(P_Total_Conc)
                                Values.Add(.Item(P_Organ_Conc, row).Value + .Item(P_Ortho_Conc, row).Value)
                                ToolTip = "Speciation override for non-default; total = sum of parts (using estimates)"
                            End If
                        End If
                        ' Each override writes the concentration and then its load as value × row
                        ' flow × mult, using this row's flow as filled earlier. The speciation
                        ' style replaces any earlier style, outliers included.
                        For p As Integer = 0 To lstParams.Count - 1
                            With .Item(lstParams(p), row)
                                .Value = Values(p)
                                .Style = sStyle
                                .ToolTipText = ToolTip
                                If OutFile IsNot Nothing Then OutFile.WriteLine(String.Format("{0:d}: {1} for {2} at station {3}.", dte, .ToolTipText, lstParams(p), statid))
                            End With
                            ' The load column is found by swapping the suffix, which works because
                            ' both names were built from the same combo text.
                            With .Item(lstParams(p).Replace("-Conc", "-Load"), row)
                                .Value = Values(p) * fval * mult
                                .Style = sStyle
                                .ToolTipText = ToolTip & "; load from flow and conc"
                                If OutFile IsNot Nothing Then OutFile.WriteLine(String.Format("{0:d}: {1} for {2} at station {3}.", dte, .ToolTipText, lstParams(p).Replace("-Conc", "-Load"), statid))
                            End With
                            Me.lblLegendSpeciation.Visible = True
                        Next
                    End If

                    ' handle Nitrogen speciation
                    ' get column names
                    Dim N_NH3_Conc As String = Me.cboNH3.Text & "-Conc"
                    Dim N_Organ_Conc As String = Me.cboNOrgan.Text & "-Conc"
                    Dim N_NOX_Conc As String = Me.cboNOX.Text & "-Conc"
                    Dim N_Total_Conc As String = Me.cboNTotal.Text & "-Conc"
                    Dim N_NH3_Load As String = Me.cboNH3.Text & "-Load"
                    Dim N_Organ_Load As String = Me.cboNOrgan.Text & "-Load"
                    Dim N_NOX_Load As String = Me.cboNOX.Text & "-Load"
                    Dim N_Total_Load As String = Me.cboNTotal.Text & "-Load"
                    ' The lists and tooltip are reset so phosphorus overrides are not written
                    ' again into nitrogen columns.
                    lstParams = New List(Of String)
                    ToolTip = ""
                    Values = New List(Of Double)
                    ' Nitrogen needs all four concentration columns visible and follows the same
                    ' chain as phosphorus, but with three parts.
                    If Me.chkAddMissing.Checked And .Columns(N_NH3_Conc).Visible And .Columns(N_Organ_Conc).Visible And .Columns(N_NOX_Conc).Visible And .Columns(N_Total_Conc).Visible Then
                        ' All three parts found gives the total as their sum.
                        If IsFound(row, {N_NH3_Conc, N_NH3_Load}) And IsFound(row, {N_Organ_Conc, N_Organ_Load}) And IsFound(row, {N_NOX_Conc, N_NOX_Load}) Then
                            ' NH3, Organic and NOX are present, so use add them up
                            lstParams.Add(N_Total_Conc)
                            Values.Add(.Item(N_NH3_Conc, row).Value + .Item(N_Organ_Conc, row).Value + .Item(N_NOX_Conc, row).Value)
                            ToolTip = "Speciation override; total = sum of parts (totalled)"
                        Else
                            ' one or more are missing or zero, but we have total nitrogen
                            If IsFound(row, {N_Total_Conc, N_Total_Load}) Then
                                If IsFound(row, {N_NH3_Conc, N_NH3_Load}) And IsFound(row, {N_Organ_Conc, N_Organ_Load}) Then
                                    ' total, NH3 and organic present - get NOX by subtracting
                                    lstParams.Add(N_NOX_Conc)
                                    ' With total 2.0, NH3 0.5 and organic 0.8, NOX becomes 0.7.
                                    Values.Add(.Item(N_Total_Conc, row).Value - .Item(N_NH3_Conc, row).Value - .Item(N_Organ_Conc, row).Value)
                                    ToolTip = "Speciation override; total = sum of parts (back-calculated)"
                                ElseIf IsFound(row, {N_NH3_Conc, N_NH3_Load}) And IsFound(row, {N_NOX_Conc, N_NOX_Load}) Then
                                    ' total, NH3 and NOX present - get organic by subtracting
                                    lstParams.Add(N_Organ_Conc)
                                    Values.Add(.Item(N_Total_Conc, row).Value - .Item(N_NH3_Conc, row).Value - .Item(N_NOX_Conc, row).Value)
                                    ToolTip = "Speciation override; total = sum of parts (back-calculated)"
                                ElseIf IsFound(row, {N_Organ_Conc, N_Organ_Load}) And IsFound(row, {N_NOX_Conc, N_NOX_Load}) Then
                                    ' total, organic and NOX present - get NH3 by subtracting
                                    lstParams.Add(N_NH3_Conc)
                                    Values.Add(.Item(N_Total_Conc, row).Value - .Item(N_Organ_Conc, row).Value - .Item(N_NOX_Conc, row).Value)
                                    ToolTip = "Speciation override; total = sum of parts (back-calculated)"
                                Else
                                    ' only total is present - calculate by percentage
                                    lstParams.Add(N_NH3_Conc)
                                    ' Only the total is usable, so all three parts are split from
                                    ' it by the user's NH3, organic and NOX percentages.
                                    Values.Add(.Item(N_Total_Conc, row).Value * Val(Me.txtNH3.Text) / 100)
                                    lstParams.Add(N_Organ_Conc)
                                    Values.Add(.Item(N_Total_Conc, row).Value * Val(Me.txtNOrgan.Text) / 100)
                                    lstParams.Add(N_NOX_Conc)
                                    Values.Add(.Item(N_Total_Conc, row).Value * Val(Me.txtNOX.Text) / 100)
                                    ToolTip = "Speciation override; total = sum of parts (percentages)"
                                End If
                            ElseIf IsNonDefault(row, {N_NH3_Conc}) And IsNonDefault(row, {N_Organ_Conc}) And IsNonDefault(row, {N_NOX_Conc, N_NOX_Load}) Then
                                ' All three parts are non-default, so their sum becomes the total.
                                lstParams.Add(N_Total_Conc)
                                Values.Add(.Item(N_NH3_Conc, row).Value + .Item(N_Organ_Conc, row).Value + .Item(N_NOX_Conc, row).Value)
                                ToolTip = "Speciation override for non-default; total = sum of parts (totalled)"
                            ElseIf IsNonDefault(row, {N_Total_Conc}) Then
                                ' The total is non-default, so whichever single part is missing is
                                ' found by subtraction, or all three by percentages.
                                If IsNonDefault(row, {N_NH3_Conc}) And IsNonDefault(row, {N_Organ_Conc}) Then
                                    ' total, NH3 and organic present - get NOX by subtracting
                                    lstParams.Add(N_NOX_Conc)
                                    Values.Add(.Item(N_Total_Conc, row).Value - .Item(N_NH3_Conc, row).Value - .Item(N_Organ_Conc, row).Value)
                                    ToolTip = "Speciation override for non-default; total = sum of parts (back-calculated)"
                                ElseIf IsNonDefault(row, {N_NH3_Conc}) And IsNonDefault(row, {N_NOX_Conc}) Then
                                    ' total, NH3 and NOX present - get organic by subtracting
                                    lstParams.Add(N_Organ_Conc)
                                    Values.Add(.Item(N_Total_Conc, row).Value - .Item(N_NH3_Conc, row).Value - .Item(N_NOX_Conc, row).Value)
                                    ToolTip = "Speciation override for non-default; total = sum of parts (back-calculated)"
                                ElseIf IsNonDefault(row, {N_Organ_Conc}) And IsNonDefault(row, {N_NOX_Conc}) Then
                                    ' total, organic and NOX present - get NH3 by subtracting
                                    lstParams.Add(N_NH3_Conc)
                                    Values.Add(.Item(N_Total_Conc, row).Value - .Item(N_Organ_Conc, row).Value - .Item(N_NOX_Conc, row).Value)
                                    ToolTip = "Speciation override for non-default; total = sum of parts (back-calculated)"
                                Else
                                    ' only total is present - calculate by percentage
                                    lstParams.Add(N_NH3_Conc)
                                    Values.Add(.Item(N_Total_Conc, row).Value * Val(Me.txtNH3.Text) / 100)
                                    lstParams.Add(N_Organ_Conc)
                                    Values.Add(.Item(N_Total_Conc, row).Value * Val(Me.txtNOrgan.Text) / 100)
                                    lstParams.Add(N_NOX_Conc)
                                    Values.Add(.Item(N_Total_Conc, row).Value * Val(Me.txtNOX.Text) / 100)
                                    ToolTip = "Speciation override for non-default; total = sum of parts (percentages)"
                                End If
                            Else
                                ' Last case: the total is the sum of the three part cells as they
                                ' now stand.
                                lstParams.Add(N_Total_Conc)
                                Values.Add(.Item(N_NH3_Conc, row).Value + .Item(N_Organ_Conc, row).Value + .Item(N_NOX_Conc, row).Value)
                                ToolTip = "Speciation override for partial non-default; total = sum of parts (totalled)"
                            End If
                        End If
                        ' Same write-out as for phosphorus: concentration, then load from this
                        ' row's flow and mult, each logged when a warnings file is open.
                        For p As Integer = 0 To lstParams.Count - 1
                            With .Item(lstParams(p), row)
                                .Value = Values(p)
                                .Style = sStyle
                                .ToolTipText = ToolTip
                                If OutFile IsNot Nothing Then OutFile.WriteLine(String.Format("{0:d}: {1} for {2} at station {3}.", dte, .ToolTipText, lstParams(p), statid))
                            End With
                            With .Item(lstParams(p).Replace("-Conc", "-Load"), row)
                                .Value = Values(p) * fval * mult
                                .Style = sStyle
                                .ToolTipText = ToolTip & "; load from flow and conc"
                                If OutFile IsNot Nothing Then OutFile.WriteLine(String.Format("{0:d}: {1} for {2} at station {3}.", dte, .ToolTipText, lstParams(p).Replace("-Conc", "-Load"), statid))
                            End With
                            Me.lblLegendSpeciation.Visible = True
                        Next
                    End If

                    ' update progress bar
                    MainForm.WriteProgress("Applying table style...", row, .RowCount - 1, True)
                    ' Leaving inside the Try still runs Finally, so the file is closed and the
                    ' link shown. The outlier label and current-cell reset are skipped.
                    If Cancellation.IsCancellationRequested Then Exit Sub
                Next

                ' make selected cell visible
                .CurrentCell = .Item(0, 0)
                ' Tooltips set above only show once this is on.
                .ShowCellToolTips = True

            End With

            ' Set only after all rows finish, so a cancelled or failed run never shows it.
            If Outliers Then Me.lblOutliersFound.Visible = True

        Catch ex As Exception
            ' Errors are reported instead of rethrown, and Finally still releases the writer.
            frmError.ErrorMsg("", ex, Nothing)

        Finally
            If OutFile IsNot Nothing Then
                ' Closing flushes the buffered warnings to disk before the writer is disposed.
                OutFile.Close()
                OutFile.Dispose()
            End If
            ' The link is shown even after an error or in display-only mode, when no file was
            ' written this run.
            Me.lnkWarnings.Visible = True
            MainForm.WriteProgress()

        End Try

    End Sub

#End Region

#Region "Database cleanup"

    ''' <summary>
    ''' Deletes every row of the timeseries table in the database, only after the user confirms with
    ''' OK.
    ''' </summary>
    Private Sub btnClearTable_Click(sender As Object, e As EventArgs) Handles btnClearTable.Click
        If modCommon.WarningMsg("Are you sure you want to delete all records in the WRDB_PS_Timeseries table in the LSPC database?", "", Nothing, False, "WRDB Warning") = Windows.Forms.DialogResult.OK Then
            DB.ExecuteNonQuery("DELETE FROM WRDB_PS_Timeseries")
        End If
    End Sub

    Private Sub btnClearGrid_Click(sender As Object, e As EventArgs) Handles btnClearGrid.Click
        ' Clears only the in-memory table behind the timeseries grid. Rows removed with Clear are
        ' not marked deleted, so a later adapter update would not remove them from the database.
        dsLSPC.Tables("WRDB_PS_Timeseries").Rows.Clear()
        Me.dgTimeseries.Update()
    End Sub

    Private Sub btnOpenMDB_Click(sender As Object, e As EventArgs) Handles btnOpenMDB.Click
        ' Opens the database file with the program the system links to it.
        modCommon.StartProcess(_MDBFile, Nothing)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region


End Class
