' Saves a SQL query to a .sql file and builds the data table for the parameter excursions report.
' SaveQueryAsync optionally pins table names with pipe characters, picks a private or shared
' folder, and writes a header comment followed by the query text. ShowReportExcursions asks for a
' summary field, regulatory group and detail option, then adds report columns to the caller's
' table. A background task walks summary groups, then stations, then each station's records
' ordered by PCode. It gathers statistics for results that have criteria and lists out-of-range
' results as detail rows, returning the table, title, column captions and orientation.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download
Imports WRDB.Webmap

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a file was written; a parse failure, a cancelled folder choice or a
    ''' cancelled save dialog all return False.
    ''' </summary>
    Friend Async Function SaveQueryAsync(sql As String, Optional IsMultiTable As Boolean = False) As Task(Of Boolean)
        If IsMultiTable Then
            WarningMsg("Queries using data from multiple browsers will be saved in a way that future use of the query will not substitute the currently selected table (that is, the table names will be surrounded by pipe characters (|) so that the query will always use the specific tables that are currently open).")
            Dim parser As New clsSQLParser(sql)
            ' Each UNION part is parsed separately so every part's table name gets pinned; a part
            ' that fails to parse or yields no table aborts the save, because an unpinned table
            ' would be substituted later.
            For i As Integer = 0 To parser.NumUnions - 1
                If Not parser.ParseSelect(i) OrElse parser.Table = "" Then
                    WarningMsg("Unable to parse query because it is too complex to use as a saved query.", sql)
                    Return False
                End If
                ' Surrounding the name with pipes marks it as fixed, so the saved query keeps
                ' reading this table instead of the active one when rerun.
                sql = sql.Replace(parser.Table, $"|{parser.Table}|")
            Next
            parser = Nothing
        End If

        frmInfoMsg.ShowInfoMsg("Save Query", "You are about to save this query so it can be reused at a later time." &
                          "\n\nBy default, single table queries from the current Working or Master table name will be replaced with the then-currently active table name when the saved query is run. If you want to prevent this substitution so that the table name does not change, edit the query using a text editor (or using Select | Saved Queries | Edit) and surround the table name with the pipe character (|)." &
                          "\n\nNote that WRDB can also embed parameters in your queries to make it more convenient to reuse them. For each named parameter you place into your query enclosed in brackets (e.g., WHERE PCode = '{Enter Desired Parameter Code}'), a prompt will appear when you rerun the query which allows you to specify the desired value at that time.")
        ' The default folder is the private saved-query folder, with WRDBPath used through
        ' TestNull as the fallback.
        Dim Path = TestNull(Project.PrivateDir(clsAIAssistant.enumAIType.SavedQuery), WRDBPath)

        ' The private/shared choice is offered only to a logged-in user whose private and shared
        ' folders differ; otherwise the private default above stands.
        If Project.IsLoggedIn And Project.PrivateDir(clsAIAssistant.enumAIType.SavedQuery) <> Project.SharedDir(clsAIAssistant.enumAIType.SavedQuery) Then
            Select Case frmSelectOption.SelectOption(Me, "Save Prior Query", "Because you have Supervisor privileges, you can choose whether to save this as a private or shared query.", "", $"Make this a private query (save in {TestNull(Project.PrivateDir(clsAIAssistant.enumAIType.SavedQuery), WRDBPath)}).", $"Make this a shared query (save in {Project.SharedDir(clsAIAssistant.enumAIType.SavedQuery)}).")
                Case frmSelectOption.enumResult.Button1
                    Path = TestNull(Project.PrivateDir(clsAIAssistant.enumAIType.SavedQuery), WRDBPath)
                Case frmSelectOption.enumResult.Button2
                    Path = TestNull(Project.SharedDir(clsAIAssistant.enumAIType.SavedQuery), WRDBPath)
                Case frmSelectOption.enumResult.Cancel
                    Return False
            End Select
        End If
        Dim dlg As New SaveFileDialog
        With dlg
            .AddExtension = True
            .CheckPathExists = True
            .SupportMultiDottedExtensions = False
            .DefaultExt = "SQL"
            .AddExtension = True
            .Filter = "Saved SQL Query File (*.sql)|*.sql"
            .InitialDirectory = Path
            .SupportMultiDottedExtensions = False
            If .ShowDialog(Me) = DialogResult.OK Then
                ' Append is False, so choosing an existing file overwrites it.
                Dim sw As New StreamWriter(.FileName, False)
                Dim Description As String = InputBox("Enter optional short description:", "Save Query").Trim
                ' A blank description falls back to the file name, e.g. "C:\q\Lakes.sql" gives
                ' "Query name: Lakes".
                If Description = "" Then Description = $"Query name: {System.IO.Path.GetFileNameWithoutExtension(.FileName)}"
                Await sw.WriteLineAsync($"/* {Description} Created: {Now():G} */")
                Await sw.WriteAsync(sql)
                sw.Close()
                sw.Dispose()
                sw = Nothing
                Return True
            Else
                Return False
            End If
        End With
    End Function

    ''' <summary>
    ''' The table, title, column list and landscape flag are returned as a tuple, with Nothing
    ''' values and False when the option dialog is cancelled or the field name is rejected.
    ''' </summary>
    Private Async Function ShowReportExcursions(dtRpt As DataTable, rpt As String, cols As String, landscape As Boolean, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of (DataTable, String, String, Boolean))
        'fill out excursions data table and return it to a common sub used for standard reports
        Dim RptCrit As clsCriteria
        ' The explanatory message appears only on the first run; the flag is set afterwards
        ' whether or not it was shown.
        If Not ShowReportExcursionsShown Then
            frmInfoMsg.ShowInfoMsg("Parameter Excursions Report", "This report shows data excursions (criteria violations) based on both the criteria limits found in the PCodes table and in the Criteria Override table (if applicable). This allows you to assign default criteria limits by PCode, and then override those limits by Station ID, Station Type, HUC, etc. You can even have criteria limits vary by month.\n\nBefore generating the report, you will be prompted to select an optional station summary field from the Stations table. If anything other than Station ID is selected, an additional level of summarization will be displayed in the report, allowing you to total and/or list excursions for all stations within, for example, a geographic area. Note that the selection of this summary field is not related to the choice of summary fields when assigning criteria overrides.")
        End If
        ShowReportExcursionsShown = True
        Dim Field As String = ""
        Dim doSummary As Boolean = False, showDetails As Boolean = True
        Dim regGroup As String = New clsProjectSettings(Project).GetKey(enumKey.ReportRegGroup, "")
        'Optionally collect summary field
        Dim frm As New frmScreen()
        Try
            frm.lblRegGroup.Visible = True
            frm.cboRegGroup.Visible = True
            frm.cboRegGroup.Items.Clear()
            ' Regulatory groups come from the RegGroup values in the Criteria table, and the
            ' last-used group from project settings is preselected.
            frm.cboRegGroup.Items.AddRange(Project.DB.GetRecordList("Criteria", "RegGroup").ToArray)
            frm.cboRegGroup.Text = regGroup
            If frm.ShowDialogEx(Me) = DialogResult.OK Then
                Field = frm.cboField.Text
                ' Field is spliced directly into SQL text below, so only word characters (or an
                ' empty name) are accepted.
                If Not Regex.IsMatch(Field, "^\w*$") Then
                    WarningMsg("The selected summary field is not a valid field name.")
                    Return (Nothing, Nothing, Nothing, False)
                End If
                showDetails = frm.chkShowDetails.Checked
                ' Choosing Station_ID means no extra grouping level; any other field adds a
                ' Summary_ID level.
                doSummary = Field <> "Station_ID"
                regGroup = frm.cboRegGroup.Text
                ' A group entry beginning with a parenthesis is treated as no group, passed on as
                ' an empty string.
                If regGroup.StartsWith("(") Then regGroup = ""
            Else
                Return (Nothing, Nothing, Nothing, False)
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Project)
        Finally
            frm.Close()
            frm.Dispose()
        End Try
        frm = Nothing
        prog.Report(New clsProgress("Preparing report"))

        'create data table schema using column names from original reports
        dtRpt.Columns.Add(New DataColumn("Summary_ID", GetType(String)))
        ' These ten columns match, in order, the object array built for each PCode summary row in
        ' AddPCode.
        dtRpt.Columns.Add(New DataColumn("PCode", GetType(String)))
        dtRpt.Columns.Add(New DataColumn("Station_ID", GetType(String)))
        dtRpt.Columns.Add(New DataColumn("Station_Name", GetType(String)))
        dtRpt.Columns.Add(New DataColumn("Num_Exceed", GetType(Integer)))
        dtRpt.Columns.Add(New DataColumn("Num_Obs", GetType(Integer)))
        dtRpt.Columns.Add(New DataColumn("Pct_Exceed", GetType(Double)))
        dtRpt.Columns.Add(New DataColumn("Mean", GetType(Double)))
        dtRpt.Columns.Add(New DataColumn("Median", GetType(Double)))
        dtRpt.Columns.Add(New DataColumn("GeoMean", GetType(Double)))
        If showDetails Then
            ' The nine detail columns match the nine fields of each excursion entry, which follow
            ' the ten summary columns in detail rows.
            dtRpt.Columns.Add(New DataColumn("Date_Time", GetType(Date)))
            dtRpt.Columns.Add(New DataColumn("LEW_Pct", GetType(Double)))
            dtRpt.Columns.Add(New DataColumn("Depth_M", GetType(Double)))
            dtRpt.Columns.Add(New DataColumn("LCode", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Result", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Units", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("CritGroup", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("MinCrit", GetType(Double)))
            dtRpt.Columns.Add(New DataColumn("MaxCrit", GetType(Double)))
        End If
        ' Criteria are loaded once for the selected data and regulatory group and then queried per
        ' record inside the loop.
        RptCrit = Await clsCriteria.CreateAsync(Project, clsProject.SelectedData, regGroup)

        ' Cancellation is checked here, after the criteria have loaded and before the grouping
        ' queries start.
        ct.ThrowIfCancellationRequested()

        prog.Report(New clsProgress("Compiling summary fields", True))

        'Data summary table grouped by Field 
        Dim dtGrp As DataTable = Nothing
        If doSummary Then
            ' Only summary values of stations that actually appear in the selected table, and that
            ' are not null, become groups.
            Project.DB.CreateDataTable(dtGrp, $"SELECT DISTINCT 
    Stations.{Field} as SumFld 
FROM 
    Stations, 
    {Project.FullTableName(clsProject.enumTableTypes.Selected)} Dta 
WHERE 
    Stations.Station_ID=Dta.Station_ID 
    AND Stations.{Field} IS NOT NULL")
        Else
            ' Without summarising, this yields a single row with an empty value, so the group loop
            ' runs once with SumFld set to "".
            Project.DB.CreateDataTable(dtGrp, $"SELECT DISTINCT '' as SumFld FROM {Project.FullTableName(clsProject.enumTableTypes.Stations)} Stations")
        End If

        Dim a As String = Nothing, nVio As Integer = 0
        Await Task.Run(Function()
                           Dim i As Integer = 0
                           For Each dr As DataRow In dtGrp.Rows
                               prog.Report(New clsProgress(True))
                               Dim SumFld As String = TestNull(dr(0))

                               ' loop through stations within group (the selected table's stations having the group's summary value)
                               Using cn As DbConnection = Project.DB.CreateConnection(), cmd As DbCommand = Project.DB.CreateCommand($"SELECT DISTINCT Dta.Station_ID, Stations.Station_Name FROM {Project.FullTableName(clsProject.enumTableTypes.Selected)} Dta, {Project.FullTableName(clsProject.enumTableTypes.Stations)} Stations WHERE Dta.Station_ID=Stations.Station_ID{If(doSummary, $" AND Stations.{Field}=@SumFld", "")} ORDER BY Dta.Station_ID", cn)
                                   cn.Open()
                                   Dim pGrp As DbParameter = cmd.CreateParameter() : pGrp.ParameterName = "@SumFld" : pGrp.Value = SumFld : cmd.Parameters.Add(pGrp)
                                   Dim dtSta As New DataTable
                                   ' The station list is loaded fully into memory so this reader
                                   ' is closed before the same command and connection are reused
                                   ' for each station's record query.
                                   Using rdr = cmd.ExecuteReader() : dtSta.Load(rdr) : End Using
                                   Using sr = dtSta.CreateDataReader()
                                   Dim Fld As String = ""
                                   While sr.Read
                                       Fld = TestZeroNull(sr("Station_ID"))
                                       ' this version keeps date and time in Date_Time and the LEW in LEW_Pct
                                       cmd.CommandText = $"SELECT Dta.PCode, Dta.LEW_Pct AS LEW, Dta.Date_Time AS Sample_Date, '' AS Sample_Time, Dta.Result, Dta.RCode, Dta.Depth_M, Dta.LCode, {Project.SQLResultUnits()} AS Units FROM {Project.FullTableName(clsProject.enumTableTypes.Selected)} Dta LEFT JOIN {Project.FullTableName(clsProject.enumTableTypes.PCodes)} PCodes ON Dta.PCode=PCodes.PCode WHERE Dta.Station_ID=@StationID ORDER BY Dta.PCode, Dta.LEW_Pct, Dta.Date_Time"
                                       ' The group parameter is removed before the station
                                       ' parameter is added, because the command object is reused
                                       ' with new SQL.
                                       cmd.Parameters.Clear()
                                       Dim p As DbParameter = cmd.CreateParameter() : p.ParameterName = "@StationID" : p.Value = Fld : cmd.Parameters.Add(p)
                                       Dim sr3 = cmd.ExecuteReader()
                                       ' Loop through all records for Station: one report line a PCode (its results that have criteria), then its excursions
                                       Dim lastPCode As String = Nothing, Values As New List(Of Double), Excursions As New List(Of Object())
                                       ' AddPCode writes one summary row for the PCode just
                                       ' finished, then its excursion rows when details are on,
                                       ' and resets both lists. It relies on lastPCode, Fld and
                                       ' the current sr station row.
                                       Dim AddPCode = Sub()
                                                          If Values.Count = 0 Then Return
                                                          Values.Sort()
                                                          ' Sorting first lets the median average the two
                                                          ' middle entries: 4 values use indices 1 and 2; 5
                                                          ' values use index 2 twice.
                                                          Dim Median As Double = (Values((Values.Count - 1) \ 2) + Values(Values.Count \ 2)) / 2
                                                          ' The geometric mean is defined only when every
                                                          ' value is positive; otherwise the cell is DBNull.
                                                          Dim GeoMean As Object = If(Values.All(Function(v) v > 0), Math.Exp(Values.Average(Function(v) Math.Log(v))), DBNull.Value)
                                                          ' Pct_Exceed is the share of counted values out of
                                                          ' range, e.g. 3 excursions in 12 values gives 25.
                                                          dtRpt.Rows.Add(New Object() {SumFld, lastPCode, Fld, sr("Station_Name"), Excursions.Count, Values.Count, 100.0 * Excursions.Count / Values.Count, Values.Average, Median, GeoMean})
                                                          If showDetails Then
                                                              For Each x In Excursions
                                                                  ' Detail rows leave the statistics cells empty and
                                                                  ' append the excursion fields after the ten summary
                                                                  ' columns.
                                                                  dtRpt.Rows.Add(New Object() {SumFld, lastPCode, Fld, sr("Station_Name"), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}.Concat(x).ToArray)
                                                              Next
                                                          End If
                                                          Values.Clear() : Excursions.Clear()
                                                      End Sub
                                       Dim Minimum As Double, Maximum As Double, CritGrp As String = ""
                                       While sr3.Read()
                                           ' Records arrive ordered by PCode, so a change of PCode
                                           ' means the previous PCode's values are complete and
                                           ' can be flushed.
                                           If lastPCode IsNot Nothing AndAlso TestZeroNull(sr3("PCode")) <> lastPCode Then AddPCode()
                                           lastPCode = TestZeroNull(sr3("PCode"))
                                           Dim lastLEW As String = TestZeroNull(sr3("LEW"))
                                           Dim dt As Date = TestDate(sr3("Sample_Date"))
                                           Dim ti As String = TestZeroNull(sr3("Sample_Time"))
                                           If ti <> "" Then
                                               Dim tim As Date = CDate(ti)
                                               dt = DateSerial(dt.Year, dt.Month, dt.Day) + TimeSerial(tim.Hour, tim.Minute, tim.Second)
                                           End If

                                           ' A null result becomes Double.MinValue before the
                                           ' criteria lookup.
                                           Dim val As Double = TestNull(sr3("Result"), Double.MinValue)

                                           'Get minimum and maximum from RptCrit or override (each record's own: limits may vary by month)
                                           Dim pCodeLew As String = lastPCode
                                           ' Records with LEW "Beach" look up criteria under the
                                           ' PCode with ".Beach" appended, e.g. "ECOLI.Beach".
                                           If lastLEW = "Beach" Then pCodeLew &= ".Beach"
                                           ' records without criteria (or not to be used for statistics) are not counted
                                           If Not RptCrit.TryGetCriteria(Fld, pCodeLew, dt, TestNull(sr3("RCode"), ""), val, Minimum, Maximum, CritGrp) Then Continue While
                                           Values.Add(val)
                                           ' A result below the minimum or above the maximum
                                           ' counts as an excursion; the bounds are exclusive, so
                                           ' a value equal to a limit passes.
                                           If val < Minimum OrElse val > Maximum Then
                                               nVio += 1
                                               ' Double.MinValue and Double.MaxValue mean no lower
                                               ' or upper limit, so they are written as DBNull
                                               ' rather than as huge numbers.
                                               Excursions.Add({dt, sr3("LEW"), sr3("Depth_M"), sr3("LCode"), val.ToString, sr3("Units"), CritGrp, If(Minimum = Double.MinValue, DBNull.Value, Minimum), If(Maximum = Double.MaxValue, DBNull.Value, Maximum)})
                                           End If
                                       End While
                                       ' The last PCode of the station has no following PCode to
                                       ' trigger a flush, so it is written here.
                                       AddPCode()
                                       ' The reader is disposed before the next station reuses the
                                       ' command for another ExecuteReader.
                                       sr3.Dispose()
                                   End While
                                   End Using
                               End Using
                               i += 1
                           Next
                           Return True
                       End Function)
        ' The summary column is dropped when not summarising, so the caption lists below omit it
        ' as well.
        If Not doSummary Then dtRpt.Columns.Remove("Summary_ID")
        Select Case Project.ReportLanguage
            Case clsProject.enumReportLanguage.English
                ' Caption order must follow the table's column order: the optional summary field
                ' first, then the nine statistics captions, then the nine detail captions.
                cols = IIf(doSummary, Field & ",", "") & "PCode,Station ID,Station Name,#Exceed,#Obs,%Exceed,Mean,Median,GeoMean" & IIf(showDetails, ",Date & Time,LEW,Depth,LCode,Value,Units,CritType,MinCrit,MaxCrit", "")
                rpt = "Parameter Excursion Report"
            Case clsProject.enumReportLanguage.Spanish
                cols = IIf(doSummary, Field & ",", "") & "Parámetro,Estación,Nombre de la Estación,#Supere,#Obs,%Supere,Media,Mediana,GeoMedia" & IIf(showDetails, ",Fecia y Hora,LEW,Depth,LCode,Valir,Unidades,TipoCrit,CritMín,CritMáx", "")
                rpt = "Parámetro de Informe Excursión"
        End Select

        ' The excursions layout is always returned as landscape.
        landscape = True

        prog.Report(Nothing)
        Return (dtRpt, rpt, cols, landscape)
    End Function
End Class
