' Exports a project table, the current selection or a saved report query to tab-delimited text,
' CSV, an Excel workbook, BMD, BMD2 or an R-style text table. ExportFileAsync first settles the
' destination file from either an automatic name or a save dialog. It then builds the SELECT
' statement, or substitutes the user's answers into the report SQL, and branches on the dialog's
' filter index. Every branch reads through one opened connection and one cancellation token
' source. The menus are disabled during the export, and progress is cleared and the menus
' re-enabled on both the normal exit and the error exit.
Imports System.Data.Common
Imports System.IO
Imports BMD2Net
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Exports a table or query to a file.
    ''' </summary>
    ''' <param name="TableName">Name of the data table to be exported.</param>
    ''' <param name="prog">Instance of the IProgress interface used to display the progress of the method.</param>
    ''' <param name="ExportAllRecords">Boolean; if True, all records in the table will be exported, bypassing the current selection prompt.</param>
    ''' <param name="AutoFileName">Boolean; if True, the file name will be determined automatically.</param>
    ''' <param name="NewFileName">Not used as input; replaced by the automatic or user-selected file name.</param>
    ''' <param name="ReportSQL">Used if the TableName parameter is the name of a report on the reports screen; this is the SQL query used to generate the report. The output of this query will be exported to the specified file.</param>
    ''' <returns>Boolean; True if the file was successfully exported, False if not.</returns>
    ''' <remarks>This method is slightly confusing and needs to be broken into two or three other methods.</remarks>
    Friend Async Function ExportFileAsync(TableName As String, prog As IProgress(Of clsProgress), Optional ExportAllRecords As Boolean = False, Optional AutoFileName As Boolean = False, Optional NewFileName As String = "", Optional ReportSQL As String = "") As Task(Of Boolean)

        Try
            ' The schema check is skipped for report exports, because they run their own SQL
            ' rather than reading the table directly, and for hidden data tables.
            If ReportSQL = "" AndAlso Project.GetTableType(TableName) <> clsProject.enumTableTypes.HiddenData Then
                If Not Await CheckDataTableSchemaAsync(TableName, prog) Then Return False
            End If

            ' The token from this source is passed to the export and reader calls, and it is
            ' checked on every row read, so a cancellation surfaces as an exception that the outer
            ' Catch handles.
            Using cts As New CancellationTokenSourceEx(Cancellation)
                ' This connection is used only by the ExecuteReaderAsync calls in the BMD, BMD2
                ' and R branches; the other database calls do not receive it.
                Using Cnx As DbConnection = Project.DB.CreateConnection
                    Await Cnx.OpenAsync

                    ' When only the current selection is exported, the user must confirm it first;
                    ' declining returns False before any file is chosen.
                    If Not ExportAllRecords Then
                        If Not Await ConfirmSelectionAsync() Then Return False
                    End If

                    ' The default of 1 means an automatic file name always goes through the
                    ' tab-delimited branch, matching the .txt name built below.
                    Dim ExportType As Integer = 1
                    If AutoFileName Then
                        NewFileName = IO.Path.Combine(WRDBPath(), $"{TableName}.txt")
                    Else
                        Dim dlgSave As New SaveFileDialog
                        With dlgSave
                            .AddExtension = True
                            .CheckPathExists = True
                            .InitialDirectory = GetSetting("WRDB6", "Settings", "ExportDirectory", WRDBPath())
                            .FileName = TableName
                            .SupportMultiDottedExtensions = False
                            ' The order of these six filters defines the FilterIndex values 1 to 6
                            ' that the Select Case below branches on, so adding or reordering a
                            ' filter must be mirrored in Choose and in the Case labels.
                            .Filter = "Tab-delimited Text File|*.txt|Comma-delimited Text File|*.csv|Excel Workbook|*.xlsx|Binary Modeling Data|*.bmd|Binary Modeling Data Version 2|*.bmd2|R Data Frame|*.txt"
                            .FilterIndex = GetSetting("WRDB6", "OutputExport", "FilterIndex", 0)
                            .OverwritePrompt = True
                            .ValidateNames = True
                            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                ' Choose is 1-based, so it maps the filter index straight to an
                                ' extension, and ChangeExtension overrides whatever extension the
                                ' user typed. For example, "C:\Out\Data.csv" saved with
                                ' FilterIndex 1 becomes "C:\Out\Data.txt", and FilterIndex 5 gives
                                ' "Data.bmd2".
                                NewFileName = IO.Path.ChangeExtension(.FileName, Choose(.FilterIndex, "txt", "csv", "xlsx", "bmd", "bmd2", "txt"))
                                SaveSetting("WRDB6", "OutputExport", "FilterIndex", .FilterIndex)
                                SaveSetting("WRDB6", "Settings", "ExportDirectory", IO.Path.GetDirectoryName(.FileName))
                                ' Only a dialog export can reach the Excel, BMD, BMD2 or R
                                ' branches, because ExportType is changed from 1 nowhere else.
                                ExportType = .FilterIndex
                                .Dispose()
                            Else
                                ' Cancelling the dialog disposes it and returns False without
                                ' writing anything or touching the menus.
                                .Dispose()
                                Return False
                            End If
                        End With
                    End If

                    'Exit the method if the file is open:
                    If IsFileOpen(NewFileName) Then
                        ' Backslashes in the path are doubled before the text is handed to
                        ' WarningMsg.
                        WarningMsg($"The file '{NewFileName.Replace("\", "\\")}' is currently open by another application and cannot be overwritten.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If

                    Dim ext As String = IO.Path.GetExtension(NewFileName)
                    Dim ExportTable As String = ""
                    ' ExportTable is the table the queries actually read: the selection table for
                    ' partial exports, or the named table when every record is exported.
                    If Not ExportAllRecords Then ExportTable = clsProject.SelectedData Else ExportTable = TableName

                    Dim sql As String = ""
                    ' Working tables are selected column by column from the Working template, so
                    ' only template columns are exported. For example, template columns
                    ' Station_ID, Date_Time and Result give "SELECT Dta.Station_ID, Dta.Date_Time,
                    ' Dta.Result FROM <table> Dta".
                    If Project.GetTableType(ExportTable) = clsProject.enumTableTypes.Working Then
                        'WRDB Isn't set up to handle duplicate records (meaning records with both the same Station_ID and Date_Time).
                        'So that we don't have to wait for aggregate functions, we just need to grab one record from the list.
                        'A simple solution is to order by Station_ID, Date_Time and Result and just grab the first record.
                        'This renders the Result_ID field meaningless (other columns could be made meaningless to the degree that
                        'they aren't explicitly filtered or included in the SELECT clause, but we'll deal with Result_ID
                        'because it is usually irrelevant, and it has the potential for causing a major confusion.
                        Dim tmpCols As String = ""
                        For Each col As DataColumn In Project.GetTableTemplate(clsProject.enumTableTypes.Working).Columns
                            ' The separator is added only once tmpCols is non-empty, so the list
                            ' has no leading comma.
                            tmpCols &= IIf(tmpCols = "", "", ", ") & $"Dta.{col.ColumnName}"
                        Next
                        sql = $"SELECT {tmpCols} FROM {Project.FullTableName(ExportTable)} Dta"
                    Else
                        sql = $"SELECT * FROM {Project.FullTableName(ExportTable)}"
                    End If

                    ' A report's SQL replaces the statement built above entirely, after every
                    ' prompt placeholder in it has been filled in.
                    If ReportSQL <> "" Then
                        'We need to prompt the user for input if necessary
                        Dim prompt As String = GetSQLPrompt(ReportSQL)
                        ' Progress is cleared so the input boxes are not hidden behind a progress
                        ' display.
                        prog.Report(Nothing)
                        ' GetSQLPrompt is called again after each substitution, and the loop ends
                        ' when it returns an empty string. For example, with "WHERE
                        ' Station_ID='{Station}'" and the answer S1, every "{Station}" becomes S1
                        ' and the text reads "WHERE Station_ID='S1'".
                        Do While prompt <> ""
                            ' Interpolated strings in Visual Basic do not interpret "\n", so the
                            ' literal is swapped for vbCr to break the message onto separate
                            ' lines.
                            Dim Val As String = InputBox($"This saved query is prompting you for input.\n\n{prompt}:".Replace("\n", vbCr), "Saved Query Prompt")
                            ' An empty answer, including pressing Cancel, aborts the whole export
                            ' and returns False.
                            If Val = "" Then Return False
                            ReportSQL = ReportSQL.Replace("{" & prompt & "}", Val)
                            prompt = GetSQLPrompt(ReportSQL)
                        Loop

                        sql = ReportSQL
                    End If

                    ' The temporary file is written only by the Excel branch, but it is deleted
                    ' after the Select on every path that reaches that point.
                    Dim TempFileRaw As String = CreateTempFile("Export", ".txt")

                    Select Case ExportType
                        Case 1, 2
                            ' The two delimited formats share one call: ExportTableAsync receives
                            ' the final file name directly and the user's chosen extension, and
                            ' these menus stay disabled until the cleanup after the Select or the
                            ' Catch.
                            prog.Report(New clsProgress("Initiating export", False))
                            EnableMenus(False)
                            'Export the table to a delimited text file:
                            Await Project.ExportTableAsync(TableName, NewFileName, sql, prog, cts.Token, False)
                        Case 3
                            prog.Report(New clsProgress("Initiating export", False))
                            EnableMenus(False)
                            ' The raw export goes to the temporary file first; if ExportTableAsync
                            ' reports failure, Exit Select skips building the workbook and falls
                            ' through to the cleanup, which still returns True.
                            If Not Await Project.ExportTableAsync(ExportTable, TempFileRaw, sql, prog, cts.Token, False) Then Exit Select
                            'Export the CSV file to XLSX format:
                            prog.Report(New clsProgress("Creating spreadsheet", False))
                            ' The workbook is created under the target name, filled from the
                            ' temporary file, and saved under that name. It is then closed before
                            ' StartProcess is given the finished file.
                            Dim excel As New clsExcel
                            excel.Create(NewFileName, TableName)

                            Await excel.ImportCSVAsync(TempFileRaw, prog, cts.Token)
                            excel.SaveAs(NewFileName)
                            excel.Close()
                            prog.Report(Nothing)
                            StartProcess(NewFileName, Nothing)
                        Case 4
                            ' For automatic file names the existing file is overwritten without
                            ' asking. Choosing Cancel here leaves the Select, and the method still
                            ' reaches the cleanup.
                            If Not AutoFileName Then
                                If My.Computer.FileSystem.FileExists(NewFileName) Then
                                    If MessageBox.Show("The selected file already exists; do you want to overwrite it?", "Export Table", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Select
                                End If
                            End If
                            prog.Report(New clsProgress("Initiating export", False))
                            ' The earliest Date_Time supplies the year passed to clsBMD. If the
                            ' table has no dates, MIN returns NULL and CDate throws, which ends
                            ' the export in the Catch.
                            Dim dteStartTime As DateTime = CDate(Await Project.DB.ExecuteScalarAsync($"SELECT MIN(Date_Time) FROM {Project.FullTableName(ExportTable)}"))

                            'Export the table to a BMD file:
                            Dim bmd As New clsBMD(NewFileName, True, dteStartTime.Year, True, 0, 0, 0)

                            With bmd
                                'Set the number of segments:
                                Dim lstStations As List(Of String) = Project.DB.GetRecordList(ExportTable, "Station_ID", "")
                                ' There is one segment per Station_ID entry from GetRecordList,
                                ' and list position s becomes segment index s.
                                .NumSegments = lstStations.Count
                                For s As Integer = 0 To lstStations.Count - 1
                                    .SegmentName(s) = lstStations(s)
                                Next
                                ' Clearing the list reference releases it before the variable and
                                ' time lists are loaded.
                                lstStations = Nothing

                                'Set the number of variables:
                                Dim lstVars As List(Of String) = Project.DB.GetRecordList(ExportTable, "PCode", "")
                                ' There is one variable per PCode entry, named in list order.
                                .NumVars = lstVars.Count
                                For v As Integer = 0 To lstVars.Count - 1
                                    .VarName(v) = lstVars(v)
                                Next
                                lstVars = Nothing

                                'Set the number of times:
                                Dim lstDates As List(Of String) = Project.DB.GetRecordList(ExportTable, "Date_Time", "")
                                ' The time axis takes one entry per Date_Time value; each string
                                ' is converted back with CDate, so the values must parse as dates
                                ' under the current culture.
                                .NumTimes = lstDates.Count
                                For t As Integer = 0 To lstDates.Count - 1
                                    .Time(t) = CDate(lstDates(t))
                                Next
                                lstDates = Nothing

                                'Insert the data into the BMD file:
                                prog.Report(New clsProgress("Exporting", False))
                                ' The reader is ordered by station, parameter and then time, so
                                ' the values for each series are written in time order.
                                Using dbDR As DbDataReader = Await Project.DB.ExecuteReaderAsync($"SELECT 
    Dta.Station_ID,
    Dta.PCode,
    Dta.Date_Time,
    Dta.Result 
FROM 
    {Project.FullTableName(ExportTable)} Dta 
ORDER BY 
    Dta.Station_ID,Dta.PCode,Dta.Date_Time", Cnx)
                                    Dim SegName, VarName As String
                                    Dim SampDate As DateTime
                                    Dim dblRes As Single, intTime As Integer
                                    ' The Nothing check guards against ExecuteReaderAsync
                                    ' returning no reader, in which case no values are written.
                                    Do While dbDR IsNot Nothing AndAlso Await dbDR.ReadAsync()
                                        cts.Token.ThrowIfCancellationRequested()
                                        ' Rows with a null Result are skipped, which leaves that
                                        ' concentration cell untouched in the BMD file.
                                        If dbDR.IsDBNull(3) Then Continue Do
                                        SegName = dbDR.GetString(0)
                                        VarName = dbDR.GetString(1)
                                        SampDate = dbDR.GetDateTime(2)
                                        ' Results are narrowed to Single to match the type the
                                        ' Conc cells take.
                                        dblRes = CSng(dbDR.GetValue(3))
                                        ' TimeIndex converts the sample date into a position on
                                        ' the time axis set up above.
                                        intTime = bmd.TimeIndex(SampDate)
                                        ' Concentrations are addressed by variable and segment
                                        ' name plus the time index, so they do not depend on the
                                        ' order of the lists.
                                        .Conc(VarName, SegName, intTime) = dblRes
                                    Loop
                                End Using
                                ' Close is reached only when the reader loop completes; a
                                ' cancellation or read error leaves the With block early.
                                .Close()
                            End With
                        Case 5
                            ' Every station and parameter pair with no value at a given time is
                            ' written as -999 in the BMD2 frame.
                            Dim fltNullVal As Single = -999
                            If Not AutoFileName Then
                                If My.Computer.FileSystem.FileExists(NewFileName) Then
                                    If MessageBox.Show("The selected file already exists; do you want to overwrite it?", "Export Table", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Select
                                End If
                            End If
                            prog.Report(New clsProgress("Initiating export", False))

                            ' As in the BMD branch, an empty table makes CDate fail on the NULL
                            ' minimum.
                            Dim dteStartTime As DateTime = CDate(Await Project.DB.ExecuteScalarAsync($"SELECT MIN(Date_Time) FROM {Project.FullTableName(ExportTable)}", cts.Token))

                            'Export the table to a BMD2 file:
                            Dim lstStations As List(Of String) = Project.DB.GetRecordList(ExportTable, "Station_ID", "")
                            Dim lstVars As List(Of String) = Project.DB.GetRecordList(ExportTable, "PCode", "")
                            Dim lstDates As List(Of String) = Project.DB.GetRecordList(ExportTable, "Date_Time", "")

                            ' The segment, variable and time counts are fixed here from the three
                            ' lists, so the frames written later must match these dimensions.
                            Dim bmd2 As New clsBMD2(NewFileName, lstStations.Count, lstVars.Count, lstDates.Count, dteStartTime, clsBMD2.enumOptimization.nParamFrame)
                            For s As Integer = 0 To lstStations.Count - 1
                                bmd2.SegmentName(s) = lstStations(s)
                            Next
                            'Must sort the parameter codes alphabetically
                            '(other dates/times are seemingly sorted by the SQL queries generating the output):
                            lstVars.Sort()
                            ' Sorting affects only the variable index in the file. The summary
                            ' columns below are keyed by station and parameter name, so values
                            ' stay matched to their names.
                            For v As Integer = 0 To lstVars.Count - 1
                                bmd2.VariableName(v) = lstVars(v)
                            Next

                            ' BeginFrames must come before any SetNextFrame call, and EndFrames
                            ' follows the last frame.
                            bmd2.BeginFrames()

                            ' The Finally closes the BMD2 file even when the export is cancelled
                            ' or fails; the exception then continues to the outer Catch.
                            Try
                            ' The summary table is wide, with one row per timestamp and one Single
                            ' column per station and parameter pair. For example, two stations and
                            ' three parameters give six value columns, such as "S1|DO", plus
                            ' Date-Time.
                            Dim dtaSum As New DataTable
                            With dtaSum
                                .Columns.Add("Date-Time", GetType(DateTime))
                                'Add the columns for the parameter values:
                                For Each StationID As String In lstStations
                                    For Each PCode As String In lstVars
                                        .Columns.Add(StationID & "|" & PCode, GetType(Single))
                                    Next
                                Next
                                prog.Report(New clsProgress("Summarizing data", False))
                                ' Results are averaged per date, station and parameter through
                                ' SQLAvgRound, and null dates, stations and results are excluded.
                                ' Ordering by Date_Time first keeps all rows for one timestamp
                                ' together, so each timestamp becomes a single summary row.
                                Using dbDR As DbDataReader = Await Project.DB.ExecuteReaderAsync($"SELECT 
    Dta.Date_Time,
    Dta.Station_ID,
    Dta.PCode,
    {Project.DB.SQLAvgRound("Dta.Result")} AS Result
FROM 
    {Project.FullTableName(ExportTable)} Dta 
WHERE 
    Dta.Date_Time IS NOT NULL AND
    Dta.Station_ID IS NOT NULL AND
    Dta.Result IS NOT NULL 
GROUP BY
    Dta.Date_Time,
    Dta.Station_ID,
    Dta.PCode
ORDER BY 
    Dta.Date_Time,
    Dta.Station_ID,
    Dta.PCode", Cnx)
                                    ' MinValue acts as a sentinel, so the first record always
                                    ' starts a new row.
                                    Dim dtePrevDate As DateTime = DateTime.MinValue
                                    Dim dteSampDate As DateTime
                                    Dim strStationID, strVarName As String
                                    Dim sngResult As Single
                                    Dim NewRow As DataRow = Nothing

                                    Do While dbDR IsNot Nothing AndAlso Await dbDR.ReadAsync(cts.Token)
                                        cts.Token.ThrowIfCancellationRequested()
                                        dteSampDate = dbDR.GetDateTime(0)
                                        strStationID = dbDR.GetString(1)
                                        strVarName = dbDR.GetString(2)
                                        sngResult = CSng(dbDR.GetValue(3))
                                        'Summarize the records into a datatable.
                                        'Add a new row whenever the SampDate changes:
                                        If dteSampDate <> dtePrevDate Then
                                            ' A change of timestamp completes the row being built.
                                            ' That row is appended before a fresh one is started,
                                            ' so no row is added until its timestamp has ended.
                                            prog.Report(New clsProgress("Compiling data", dtaSum.Rows.Count, lstDates.Count, False))
                                            If NewRow Is Nothing = False Then .Rows.Add(NewRow)
                                            dtePrevDate = dteSampDate
                                            NewRow = .NewRow
                                        End If
                                        NewRow("Date-Time") = dteSampDate
                                        ' Each averaged result lands in the column named for its
                                        ' station and parameter; pairs with no record keep a null
                                        ' cell.
                                        NewRow(strStationID & "|" & strVarName) = sngResult
                                    Loop
                                    ' The last row has no following timestamp to trigger its
                                    ' append, so it is added after the loop.
                                    If NewRow IsNot Nothing Then .Rows.Add(NewRow)
                                End Using

                                'Iterating through the datatable seems to be faster than
                                'running an SQL query and reading the output iteratively, so
                                'that's why a datatable was created:
                                Dim n As Integer = 0
                                For Each dr In dtaSum.Rows
                                    ' The array is indexed as variable then station, and it is
                                    ' allocated anew for every frame so that no values carry over
                                    ' between timestamps.
                                    Dim dblVals(0 To lstVars.Count - 1, 0 To lstStations.Count - 1) As Single
                                    For s As Integer = 0 To lstStations.Count - 1
                                        For v As Integer = 0 To lstVars.Count - 1
                                            ' TestNull turns null cells into the -999
                                            ' missing-value marker. For example, with no S2 total
                                            ' nitrogen result at 01:00, "S2|TN" is written as -999
                                            ' for that frame.
                                            dblVals(v, s) = CSng(TestNull(dr(lstStations(s) & "|" & lstVars(v)), fltNullVal))
                                        Next
                                    Next
                                    ' One frame is written per summary row in timestamp order, and
                                    ' progress is measured against the number of distinct dates.
                                    bmd2.SetNextFrame(CDate(dr("Date-Time")), dblVals)
                                    n += 1
                                    prog.Report(New clsProgress("Writing file", n, lstDates.Count, False))
                                Next

                                dtaSum.Dispose()
                                ' EndFrames is reached only after every frame has been written;
                                ' Close in the Finally runs in either case.
                                bmd2.EndFrames()
                            End With
                            Finally
                                bmd2.Close()
                            End Try
                        ' The R table has one row per station and timestamp and one column per
                        ' parameter code, separated by tabs.
                        Case 6
                            'Export the table to R format (using the WRDB format from previous versions):
                            If Not AutoFileName Then
                                If My.Computer.FileSystem.FileExists(NewFileName) Then
                                    If MessageBox.Show("The selected file already exists; do you want to overwrite it?", "Export Table", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Select
                                End If
                            End If
                            prog.Report(New clsProgress("Initiating export", False))
                            EnableMenus(False)

                            Using sw As New StreamWriter(NewFileName)
                                Dim lstParams As List(Of String) = Project.DB.GetRecordList(ExportTable, "PCode", "")
                                'Order the parameters by PCode:
                                lstParams.Sort()
                                Dim dtaSum As New DataTable
                                With dtaSum
                                    .Columns.Add("Date-Time", GetType(DateTime))
                                    .Columns.Add("Station_ID", GetType(String))
                                    For Each pcode As String In lstParams
                                        .Columns.Add(pcode, GetType(Double))
                                    Next

                                    prog.Report(New clsProgress("Summarizing data", False))
                                    ' Unlike the BMD2 query, null results are kept here, so a
                                    ' parameter whose value is only ever null still produces a
                                    ' row. Ordering by station and then date keeps each station
                                    ' and timestamp group together.
                                    Using dbDR As DbDataReader = Await Project.DB.ExecuteReaderAsync($"SELECT 
    Dta.Date_Time,
    Dta.Station_ID,
    Dta.PCode,
    {Project.DB.SQLAvgRound("Dta.Result")} AS Result
FROM 
    {Project.FullTableName(ExportTable)} Dta 
WHERE 
    Dta.Date_Time IS NOT NULL AND
    Dta.Station_ID IS NOT NULL 
GROUP BY
    Dta.Station_ID,
    Dta.PCode,
    Dta.Date_Time
ORDER BY 
    Dta.Station_ID,
    Dta.Date_Time,
    Dta.PCode", Cnx)
                                        Dim dteSampDate As DateTime
                                        Dim dtePrevDate As DateTime = DateTime.MinValue
                                        Dim strPrevStation As String = ""
                                        Dim strStationID, strVarName As String
                                        Dim dblResult As Double
                                        Dim NewRow As DataRow = Nothing
                                        prog.Report(New clsProgress("Compiling data", False))
                                        Do While dbDR IsNot Nothing AndAlso Await dbDR.ReadAsync(cts.Token)
                                            cts.Token.ThrowIfCancellationRequested()
                                            dteSampDate = dbDR.GetDateTime(0)
                                            strStationID = dbDR.GetString(1)
                                            strVarName = dbDR.GetString(2)
                                            ' A null result leaves dblResult holding its previous
                                            ' value, but that stale value is never written,
                                            ' because the cell is assigned only under the same
                                            ' null test.
                                            If Not dbDR.IsDBNull(3) Then dblResult = CDbl(dbDR.GetValue(3))
                                            'Summarize the records into a datatable.
                                            'Add a new row whenever the SampDate or 
                                            'Station_ID change:
                                            If (dteSampDate <> dtePrevDate Or strStationID <> strPrevStation) Then
                                                ' A new row starts when either the timestamp or the
                                                ' station changes. For example, S1 at 01:00 followed
                                                ' by S2 at 01:00 gives two rows.
                                                If NewRow Is Nothing = False Then .Rows.Add(NewRow)
                                                dtePrevDate = dteSampDate
                                                strPrevStation = strStationID
                                                NewRow = .NewRow
                                            End If
                                            NewRow("Date-Time") = dteSampDate
                                            NewRow("Station_ID") = strStationID
                                            If Not dbDR.IsDBNull(3) Then NewRow(strVarName) = dblResult
                                        Loop
                                        ' The last station and timestamp group is appended here,
                                        ' because no later key change triggers it.
                                        If NewRow IsNot Nothing Then .Rows.Add(NewRow)

                                        prog.Report(New clsProgress("Writing file", False))
                                        ' The header uses the summary column names, giving
                                        ' "Date-Time", "Station_ID" and then each sorted parameter
                                        ' code, separated by tabs.
                                        For i As Integer = 0 To .Columns.Count - 1
                                            Await sw.WriteAsync(IIf(i = 0, "", vbTab) & .Columns(i).ColumnName)
                                        Next
                                        Await sw.WriteLineAsync()
                                        For Each dr As DataRow In dtaSum.Rows
                                            For i As Integer = 0 To .Columns.Count - 1
                                                Select Case i
                                                    Case 0
                                                        ' The custom date format writes month, day, year,
                                                        ' hours and minutes; the "/" in it takes the current
                                                        ' culture's date separator.
                                                        Await sw.WriteAsync(CDate(dr(i)).ToString("MM/dd/yyyy HH:mm"))
                                                    Case 1
                                                        Await sw.WriteAsync(vbTab & TestNull(dr(i), ""))
                                                    Case Else
                                                        Dim strVal As String = TestNull(dr(i), "")
                                                        ' Numeric cells are written with five decimals, so
                                                        ' 7.2 becomes "7.20000". Empty cells fail IsNumeric
                                                        ' and are written as blanks between the tabs.
                                                        If IsNumeric(strVal) Then
                                                            Dim dblVal As Double = Val(strVal)
                                                            strVal = dblVal.ToString("0.00000")
                                                        End If
                                                        Await sw.WriteAsync(vbTab & strVal)
                                                End Select
                                            Next
                                            Await sw.WriteLineAsync()
                                        Next
                                    End Using
                                    dtaSum.Dispose()
                                End With
                            End Using
                    End Select
                    ' Branches that exit early through Exit Select also end here, so they too
                    ' delete the temporary file, clear progress, re-enable the menus and return
                    ' True.
                    DeleteFileIfExists(TempFileRaw)
                    prog.Report(Nothing)
                    EnableMenus(True)
                    Return True
                End Using
            End Using
        Catch ex As Exception
            ' Any error, including a cancellation, is reported together with the report SQL.
            ' Progress is then cleared and the menus are re-enabled so the form is usable again,
            ' and the method returns False.
            frmError.ErrorMsg("Error occurred in ExportFileAsync", ReportSQL, ex, Project)
            prog.Report(Nothing)
            EnableMenus(True)
            Return False
        End Try
    End Function

End Class
