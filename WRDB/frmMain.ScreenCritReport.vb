' Builds the Criteria Limits screening report. It asks for a summary field, a detail option and a
' regulatory group, then loads criteria limits for the selected data through clsCriteria. For each
' summary value, or for each station, it queries the sample results and flags each one checked
' against its criteria as inside or outside the limits. Summary rows, station rows and optional
' detail rows are appended to dtRpt in a fixed column order. The column headings and title are
' then chosen by the report language. Cancellation is checked after loading the criteria and
' before each group is compiled.
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.clsProject
Imports WRDB.Data.modCommon

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' dtRpt arrives without report columns and is filled here; the incoming rpt and cols are
    ''' overwritten in the English and Spanish branches, and landscape is always overwritten. An
    ''' all-Nothing tuple is returned when the dialog is not accepted or cancellation is requested.
    ''' </summary>
    Private Async Function ShowReportScreenCrit(ByVal dtRpt As DataTable, ByVal rpt As String, ByVal cols As String, ByVal landscape As Boolean, ByVal prog As IProgress(Of clsProgress)) As Task(Of (dt As DataTable, rpt As String, cols As String, landscape As Boolean))

        ' local_cts is built from the form's Cancellation and is polled, not passed into the
        ' queries, so a cancel takes effect only at the checkpoints below; the Using disposes it
        ' on every return path.
        Using local_cts = New Data.CancellationTokenSourceEx(Cancellation)

RestartReport:

            prog.Report(Nothing)

            'Display an informational message upon opening the first Criteria Limits report.
            If Not ShowReportScreenCritShown Then
                frmInfoMsg.ShowInfoMsg("Criteria Limits Report", "This report has been significantly enhanced to report data excursions (criteria violations) based on both the criteria limits found in the PCodes table and in the Criteria Override table (if applicable). This allows you to assign default criteria limits by PCode, and then override those limits by Station ID, Station Type, HUC, etc. You can even have criteria limits vary by month.\n\nBefore generating the report, you will be prompted to select an optional station summary field from the Stations table. If anything other than Station ID is selected, an additional level of summarization will be displayed in the report, allowing you to total and/or list excursions for all stations within, for example, a geographic area. Note that the selection of this summary field is not related to the choice of summary fields when assigning criteria overrides.")
            End If
            ' The flag is set after the check, so the message shows only on the first call while
            ' the flag stays set.
            ShowReportScreenCritShown = True

            ' These defaults stand if the dialog throws: the catch only shows the error and
            ' execution continues with no summary level, details on and no regulatory group.
            Dim sumFld As String = "", showDetails As Boolean = True, bySummary As Boolean = False, regGroup As String = ""
            Using frm = New frmScreen
                Try
                    frm.lblRegGroup.Visible = True
                    frm.cboRegGroup.Visible = True
                    If frm.ShowDialogEx(Me) = DialogResult.OK Then
                        sumFld = frm.cboField.Text
                        showDetails = frm.chkShowDetails.Checked
                        ' Any field other than Station_ID adds a summary level; for example
                        ' choosing a HUC field makes each HUC a group with its stations listed
                        ' beneath it.
                        bySummary = sumFld <> "Station_ID"
                        regGroup = frm.cboRegGroup.Text
                        ' A group entry beginning with a parenthesis is treated as no group and
                        ' passed to clsCriteria as an empty string.
                        If regGroup.StartsWith("(") Then regGroup = ""
                    Else
                        Return (Nothing, Nothing, Nothing, Nothing)
                    End If
                Catch ex As Exception
                    frmError.ErrorMsg("", ex, Project)
                End Try
            End Using

            prog.Report(New clsProgress("Preparing report", False))
            ' Column order matters because rows are later added by position: five summary columns
            ' first, then seven detail columns, so summary rows pass five values and detail rows
            ' pass twelve.
            dtRpt.Columns.Add(New DataColumn("Summary_ID", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Station_ID", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Station_Name", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Num", GetType(Integer)))
            dtRpt.Columns.Add(New DataColumn("Num_Exceed", GetType(Integer)))
            ' Detail columns exist only when details are shown; the twelve-value detail Rows.Add
            ' further down runs only in that same case.
            If showDetails Then
                dtRpt.Columns.Add(New DataColumn("PCode", GetType(String)))
                dtRpt.Columns.Add(New DataColumn("Date_Time", GetType(Date)))
                dtRpt.Columns.Add(New DataColumn("Result", GetType(String)))
                dtRpt.Columns.Add(New DataColumn("Units", GetType(String)))
                dtRpt.Columns.Add(New DataColumn("CritGroup", GetType(String)))
                dtRpt.Columns.Add(New DataColumn("MinCrit", GetType(Double)))
                dtRpt.Columns.Add(New DataColumn("MaxCrit", GetType(Double)))
            End If

            'Load criteria limits. This has to be done before resetting the exceedance field.
            Dim crits As clsCriteria = Await clsCriteria.CreateAsync(Project, SelectedData, regGroup, Nothing)
            ' Checked once the criteria are loaded, before any per-group query runs.
            If local_cts.IsCancellationRequested Then Return (Nothing, Nothing, Nothing, Nothing)

            prog.Report(New clsProgress("Compiling summary fields", True))
            Dim sumIDs As DataTable = Nothing, dt As DataTable = Nothing
            If bySummary Then
                ' Lists the distinct non-null values of the chosen Stations field among stations
                ' that appear in the selected data, sorted, so each value becomes one report
                ' group; sumFld is inserted as a column name.
                Project.DB.CreateDataTable(sumIDs, String.Format("SELECT DISTINCT Stations.{0} as SumFld " & vbCrLf &
                                               "FROM " & vbCrLf &
                                               "    {1} Stations, " & vbCrLf &
                                               "    {2} Dta " & vbCrLf &
                                               "WHERE " & vbCrLf &
                                               "    Stations.Station_ID=Dta.Station_ID " & vbCrLf &
                                               "    AND Stations.{3} IS NOT NULL " & vbCrLf &
                                               "ORDER BY " & vbCrLf &
                                               "    Stations.{4}",
                                               sumFld, Project.FullTableName(enumTableTypes.Stations), Project.FullTableName(enumTableTypes.Selected), sumFld, sumFld))
            Else
                ' Without a summary field each distinct station in the selected data is its own
                ' group.
                Project.DB.CreateDataTable(sumIDs, String.Format("SELECT DISTINCT " & vbCrLf &
                                               "    Dta.Station_ID as SumFld " & vbCrLf &
                                               "FROM " & vbCrLf &
                                               "    {0} Dta " & vbCrLf &
                                               "ORDER BY " & vbCrLf &
                                               "    Dta.Station_ID",
                                               Project.FullTableName(enumTableTypes.Selected)))
            End If

            ' ind drives the progress bar against a maximum of Rows.Count - 1; with three groups
            ' it reports 0, 1 and 2 of 2.
            Dim ind As Integer = 0
            For Each row As DataRow In sumIDs.Rows
                If local_cts.IsCancellationRequested Then Return (Nothing, Nothing, Nothing, Nothing)
                prog.Report(New clsProgress($"Compiling data for {row("SumFld")}", ind, sumIDs.Rows.Count - 1, True))
                ind += 1

                'Load sample results with exceedance field.
                If bySummary Then
                    ' Joins selected data to Stations and PCodes for rows whose summary field
                    ' equals the current group value; single quotes are doubled so the value stays
                    ' a SQL literal. dt is replaced on each pass, so counts below cover only the
                    ' current group.
                    Project.DB.CreateDataTable(dt, String.Format("SELECT DISTINCT " & vbCrLf &
                                                   "    Stations.{0} as SumFld" & vbCrLf &
                                                   "    ,Dta.Station_ID as Station_ID" & vbCrLf &
                                                   "    ,Station_Name" & vbCrLf &
                                                   "    ,Date_Time" & vbCrLf &
                                                   "    ,Dta.PCode as PCode" & vbCrLf &
                                                   "    ,RCode" & vbCrLf &
                                                   "    ,Result" & vbCrLf &
                                                   "    ,Det_Limit" & vbCrLf &
                                                   "    ,{1} as Units" & vbCrLf &
                                                   "    ,Sig_Figs" & vbCrLf &
                                                   "FROM " & vbCrLf &
                                                   "    {2} Dta, " & vbCrLf &
                                                   "    {3} Stations, " & vbCrLf &
                                                   "    {4} PCodes " & vbCrLf &
                                                   "WHERE " & vbCrLf &
                                                   "    Dta.Station_ID=Stations.Station_ID " & vbCrLf &
                                                   "    AND Dta.PCode=PCodes.PCode " & vbCrLf &
                                                   "    AND Stations.{5}='{6}' " & vbCrLf &
                                                   "ORDER BY " & vbCrLf &
                                                   "    Dta.PCode",
                                                   sumFld, Project.SQLResultUnits(), Project.FullTableName(enumTableTypes.Selected), Project.FullTableName(enumTableTypes.Stations), Project.FullTableName(enumTableTypes.PCodes), sumFld, row("SumFld").ToString.Replace("'", "''")))
                Else
                    ' Station mode returns a constant empty SumFld and filters on the current
                    ' Station_ID, which the summary query supplied.
                    Project.DB.CreateDataTable(dt, String.Format("SELECT DISTINCT " & vbCrLf &
                                                   "    '' as SumFld" & vbCrLf &
                                                   "    ,Dta.Station_ID as Station_ID" & vbCrLf &
                                                   "    ,Station_Name" & vbCrLf &
                                                   "    ,Date_Time" & vbCrLf &
                                                   "    ,Dta.PCode as PCode" & vbCrLf &
                                                   "    ,RCode" & vbCrLf &
                                                   "    ,Result" & vbCrLf &
                                                   "    ,Det_Limit" & vbCrLf &
                                                   "    ,{0} as Units" & vbCrLf &
                                                   "    ,Sig_Figs " & vbCrLf &
                                                   "FROM " & vbCrLf &
                                                   "    {1} Dta, " & vbCrLf &
                                                   "    {2} Stations, " & vbCrLf &
                                                   "    {3} PCodes " & vbCrLf &
                                                   "WHERE " & vbCrLf &
                                                   "    Dta.Station_ID=Stations.Station_ID " & vbCrLf &
                                                   "    AND Dta.PCode=PCodes.PCode " & vbCrLf &
                                                   "    AND Dta.Station_ID='{4}' " & vbCrLf &
                                                   "ORDER BY " & vbCrLf &
                                                   "    Dta.PCode",
                                                   Project.SQLResultUnits(), Project.FullTableName(enumTableTypes.Selected), Project.FullTableName(enumTableTypes.Stations), Project.FullTableName(enumTableTypes.PCodes), row("SumFld").ToString.Replace("'", "''")))
                End If

                ' These four columns are added to each freshly loaded dt; rows for which no
                ' criteria are found keep IsExceedance as DBNull.
                dt.Columns.Add("IsExceedance", GetType(Integer))
                dt.Columns.Add("CritGroup", GetType(String))
                dt.Columns.Add("MinCrit", GetType(Double))
                dt.Columns.Add("MaxCrit", GetType(Double))
                For Each r As DataRow In dt.Rows
                    Dim stat As String = r("Station_ID")
                    Dim pc As String = r("PCode")
                    Dim rc As String = TestNull(r("RCode"), "")
                    Dim d As Date = TestNull(r("Date_Time"), Date.MinValue)
                    Dim v As Double = TestNull(r("Result"), Double.MinValue)
                    Dim det As Double = TestNull(r("Det_Limit"), Double.MinValue)
                    Dim critGroup As String = ""
                    Dim min_crit As Double, max_crit As Double
                    Dim above_detection_limit As Boolean = False, assume_below_detection_limit As Boolean = True, max_multiplier As Double = Double.MinValue
                    ' TryGetCriteria fills min_crit, max_crit and critGroup by reference; an
                    ' absent bound shows up as Double.MinValue or Double.MaxValue. For example
                    ' with only a maximum of 5, a result of 7 is flagged 1 and a result of 3 is
                    ' flagged 0.
                    If crits.TryGetCriteria(stat, pc, d, rc, v, min_crit, max_crit, critGroup, above_detection_limit, assume_below_detection_limit, max_multiplier) Then
                        'If the result is outside the criteria, set IsExceedance field to 1
                        If v < min_crit Or v > max_crit Then
                            r("IsExceedance") = 1
                            r("CritGroup") = critGroup
                        Else
                            r("IsExceedance") = 0
                        End If
                        ' Open bounds become DBNull so the report shows a blank rather than an
                        ' extreme number; in the example above MinCrit is blank and MaxCrit is 5.
                        r("MinCrit") = IIf(min_crit = Double.MinValue, DBNull.Value, min_crit)
                        r("MaxCrit") = IIf(max_crit = Double.MaxValue, DBNull.Value, max_crit)

                    Else
                        ' Without criteria the result is replaced by Double.MinValue and
                        ' IsExceedance stays null, so such a row never matches the detail filter.
                        v = Double.MinValue
                    End If

                    ' Writes the possibly replaced value back; rows with criteria keep their
                    ' numeric result, or Double.MinValue if Result was null.
                    r("Result") = v

                Next

                'Show sample(s)
                If bySummary Then
                    ' In summary mode the group's total row is written before its station rows so
                    ' it heads them in the report.
                    prog.Report(New clsProgress("Summarizing for " & row("SumFld"), True))

                    Dim stat As String = row("SumFld")
                    ' Sum of IsExceedance is the group's excursion count; TestNull turns a DBNull
                    ' aggregate into 0.
                    Dim exCd As Integer = TestNull(dt.Compute("Sum(IsExceedance)", String.Format("SumFld='{0}'", stat.Replace("'", "''"))), 0)
                    Dim num As Integer = TestNull(dt.Compute("Count(IsExceedance)", String.Format("SumFld='{0}'", stat.Replace("'", "''"))), 0)
                    ' Summary row: the group value goes in Summary_ID, with empty station ID and
                    ' name, then the counts.
                    dtRpt.Rows.Add(stat, "", "", num, exCd)

                End If

                ' Distinct station ID and name pairs from the current group's rows; in station
                ' mode this yields the single station of the pass.
                For Each r2 As DataRow In dt.DefaultView.ToTable(True, "Station_ID", "Station_Name").Rows

                    Dim stat As String = r2("Station_ID")
                    Dim staName As String = TestNull(r2("Station_Name"), "")
                    Dim exCd As Integer = TestNull(dt.Compute("Sum(IsExceedance)", String.Format("Station_ID='{0}'", stat.Replace("'", "''"))), 0)
                    Dim num As Integer = TestNull(dt.Compute("Count(IsExceedance)", String.Format("Station_ID='{0}'", stat.Replace("'", "''"))), 0)
                    ' Station rows leave Summary_ID null so they read as members of the preceding
                    ' summary row.
                    dtRpt.Rows.Add(DBNull.Value, stat, staName, num, exCd)

                    'Show sample(s)
                    If showDetails Then
                        ' Only excursions for this station are listed, ordered by PCode and then
                        ' by date.
                        For Each r As DataRow In dt.Select(String.Format("IsExceedance = 1 AND Station_ID='{0}'", stat.Replace("'", "''")), "PCode,Date_Time")


                            'Generate result string.
                            Dim rc As String = TestNull(r("RCode"), "")
                            ' Sig_Figs picks the number format: 2 gives "N2" so 12.345 shows as
                            ' 12.35, -3 gives "E3" so it shows as 1.235E+001, and null or
                            ' non-numeric falls back to N3.
                            Dim sigFigs As String = TestNull(r("Sig_Figs"), "")
                            Dim resultFormat As String = "N3"
                            If IsNumeric(sigFigs) Then
                                If sigFigs < 0 Then resultFormat = String.Format("E{0}", -sigFigs) Else resultFormat = String.Format("N{0}", sigFigs)
                            End If
                            ' The RCode prefixes the formatted value, so an RCode of "<" with 0.5
                            ' and N2 gives "<0.50"; N formats include group separators.
                            If Not IsDBNull(r("Result")) Then rc &= CDbl(r("result")).ToString(resultFormat)

                            ' The five leading nulls keep detail rows visually under their station
                            ' row; the remaining seven values fill the detail columns in order.
                            dtRpt.Rows.Add(DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, r("PCode"), r("Date_Time"), rc, r("Units"), r("CritGroup"), r("MinCrit"), r("MaxCrit"))

                        Next
                    End If

                Next

            Next

            'If we're not summarizing by a different unit, then remove the summ ID column.
            If Not bySummary Then dtRpt.Columns.Remove("Summary_ID")

CreateReport:
            ' The cols string is a comma-separated header list that must line up with dtRpt's
            ' columns in order; in summary mode the first heading is the chosen field name, and
            ' the Summary_ID column stays in the table only in that mode.
            Select Case Project.ReportLanguage
                Case clsProject.enumReportLanguage.English

                    'Configure the cols variable for the DataGridView
                    cols = IIf(bySummary, sumFld & ",", "") & "Station,Station Name,# Obs,# Exceed" & IIf(showDetails, ",PCode,Date & Time,Value,Units,Crit Type,Min Crit,Max Crit", "")

                    'Set the report title
                    rpt = "Screen by Water Quality Criteria"

                Case clsProject.enumReportLanguage.Spanish

                    'Configure the cols variable for the DataGridView
                    cols = IIf(bySummary, sumFld & ",", "") & "Estación,Nombre de la Estación,# Obs,# Supere" & IIf(showDetails, ",Parámetro,Fecha y Hora,Valor,Unidades,Tipo de Crit,Crit de Mín,Crit de Máx", "")

                    'Set the report title
                    rpt = "Filtra de Criterios de Calidad del Agua"

            End Select

            ' The report is always set to landscape regardless of the value passed in.
            landscape = True

            ' Returns the filled table with its title, headings and orientation for the caller to
            ' display.
            Return (dtRpt, rpt, cols, landscape)

        End Using

    End Function

End Class
