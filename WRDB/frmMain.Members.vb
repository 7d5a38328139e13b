Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modCommon

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tables are copied or compared between two projects only when both use the same WRDB schema
    ''' version; otherwise the user is told and False returned.
    ''' </summary>
    Friend Function IsSameSchema(Project1 As clsProject, Project2 As clsProject) As Boolean
        If Project1.SchemaVersion = Project2.SchemaVersion Then Return True
        WarningMsg($"Project {Project1.Name} uses schema {Project1.SchemaVersion.ToFmt} but project {Project2.Name} uses schema {Project2.SchemaVersion.ToFmt}; tables can only be transferred between projects having the same schema.", "", Nothing, False, "WRDB Warning")
        Return False
    End Function

    ''' <summary>
    ''' Before records are changed, deleted or exported: warns when the active browser shows the
    ''' records of all owners, not only the user's own.
    ''' </summary>
    Friend Sub ShowAllRecordsWarning()
        If ActiveBrowser Is Nothing OrElse Not ActiveBrowser.ShowAllOwnerRecords Then Exit Sub
        frmInfoMsg.ShowInfoMsg("Show All Records", "The browser is displaying the records of all owners, not just your own; the operation will apply to every displayed record.")
    End Sub

    ''' <summary>
    ''' Called when counting a table's records took ten seconds or more: offers to count records only
    ''' for queries from now on (the DisplayRecordCount option).
    ''' </summary>
    Friend Sub CheckRecordCountWarning(Project As clsProject)
        If ApplicationSettings.DisplayRecordCount <> clsApplicationSettings.enumDisplayRecordCount.Always Then Exit Sub
        If MessageBox.Show($"Counting the records of this table in Project {Project.Name} took a long time. Do you want WRDB to count records only for query results from now on? (You can change this in the Preferences' Application Options.)",
                           "Record Count", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ApplicationSettings.DisplayRecordCount = clsApplicationSettings.enumDisplayRecordCount.Queries_Only
            ApplicationSettings.SaveSettings()
        End If
    End Sub

    ''' <summary>
    ''' Statistics of screened result rows (Result, IsExceedance, MinCrit, MaxCrit as filled by
    ''' SumCharDataCompiler): count of results having criteria, count of exceedances, lowest minimum
    ''' and highest maximum criterion, standard deviation and mean of the results. Rows whose Result
    ''' is the Double.MinValue sentinel (no applicable criteria) are left out.
    ''' </summary>
    Friend Sub CalcCritStats(Rows() As DataRow, ByRef N As Integer, ByRef NExceed As Integer, ByRef MinCrit As Double, ByRef MaxCrit As Double, ByRef StdDev As Double, ByRef Mean As Double)
        Dim Values As New List(Of Double)
        N = 0 : NExceed = 0 : MinCrit = 0 : MaxCrit = 0 : StdDev = 0 : Mean = 0
        Dim HasMin As Boolean = False, HasMax As Boolean = False
        For Each r As DataRow In Rows
            Dim Result As Double = TestNull(r("Result"), Double.MinValue)
            If Result = Double.MinValue Then Continue For
            Values.Add(Result)
            If TestNull(r("IsExceedance"), 0) = 1 Then NExceed += 1
            If Not IsDBNull(r("MinCrit")) Then MinCrit = If(HasMin, Math.Min(MinCrit, CDbl(r("MinCrit"))), CDbl(r("MinCrit"))) : HasMin = True
            If Not IsDBNull(r("MaxCrit")) Then MaxCrit = If(HasMax, Math.Max(MaxCrit, CDbl(r("MaxCrit"))), CDbl(r("MaxCrit"))) : HasMax = True
        Next
        N = Values.Count
        If N = 0 Then Exit Sub
        Mean = Values.Average
        Dim m As Double = Mean
        If N > 1 Then StdDev = Math.Sqrt(Values.Sum(Function(v) (v - m) ^ 2) / (N - 1))
    End Sub

    ''' <summary>
    ''' Asks the name of a new saved item and returns its file in the user's folder for that kind of
    ''' item (e.g. Saved Python Graphs\Name.py); "" when cancelled or an existing file is not to be
    ''' replaced.
    ''' </summary>
    Friend Function SavedItemActionPrompt(AIType As clsAIAssistant.enumAIType, Prompt As String, dlgTitle As String, Suffix As String) As String
        Dim ItemName As String = InputBox(Prompt, dlgTitle).Trim
        If ItemName = "" Then Return ""
        Dim ItemFile As String = IO.Path.Combine(Project.PrivateDir(AIType), IO.Path.ChangeExtension(ItemName, Suffix))
        If IO.File.Exists(ItemFile) AndAlso MessageBox.Show($"{ItemFile} already exists; do you want to replace it?", dlgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return ""
        Return ItemFile
    End Function

    ''' <summary>Asks the WRDB schema version of a project whose tables are about to be created; Unknown when cancelled.</summary>
    Friend Function SelectSchemaVersion() As clsProject.enumSchemaVersion
        Select Case frmSelectOption.SelectOption(Me, "Select Schema Version", "Select the WRDB schema version for the tables of this Project.", "",
                                                 clsProject.enumSchemaVersion.WRDB_8.ToFmt, clsProject.enumSchemaVersion.WRDB_6_Extended.ToFmt, clsProject.enumSchemaVersion.WRDB_6.ToFmt, clsProject.enumSchemaVersion.WRDB_5.ToFmt)
            Case frmSelectOption.enumResult.Button1 : Return clsProject.enumSchemaVersion.WRDB_8
            Case frmSelectOption.enumResult.Button2 : Return clsProject.enumSchemaVersion.WRDB_6_Extended
            Case frmSelectOption.enumResult.Button3 : Return clsProject.enumSchemaVersion.WRDB_6
            Case frmSelectOption.enumResult.Button4 : Return clsProject.enumSchemaVersion.WRDB_5
            Case Else : Return clsProject.enumSchemaVersion.Unknown
        End Select
    End Function

    ''' <summary>The Python interpreter PythonVersion found.</summary>
    Private PythonExe As String = "python"

    ''' <summary>
    ''' Finds Python on the PATH ("python", then "python3") and returns its version, e.g. "Python 3.11.2";
    ''' "" after a warning when none is installed.
    ''' </summary>
    Friend Async Function PythonVersion() As Task(Of String)
        For Each exe As String In {"python", "python3"}
            Try
                Using p As Process = Process.Start(New ProcessStartInfo(exe, "--version") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True})
                    Dim Version As String = (Await p.StandardOutput.ReadToEndAsync) & (Await p.StandardError.ReadToEndAsync)
                    p.WaitForExit()
                    If p.ExitCode = 0 Then PythonExe = exe : Return Version.Trim
                End Using
            Catch ex As ComponentModel.Win32Exception
                'not installed under this name
            End Try
        Next
        WarningMsg("Python was not found on this computer. Install Python and make sure it is on the PATH to run Python scripts.")
        Return ""
    End Function

    ''' <summary>
    ''' Runs a Python script in its own folder, writing what it prints to Script.out and its errors to
    ''' Script.err; with ShowOutput, the selected data is first written beside it (Selected Data.txt, which report, graph and
    ''' map scripts read) and the files the script created or rewrote are then opened with their programs.
    ''' True when the script ended without error.
    ''' </summary>
    Friend Async Function PythonRunScript(Script As String, ShowOutput As Boolean, prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        If Await PythonVersion() = "" Then Return False
        Dim Folder As String = IO.Path.GetDirectoryName(Script)
        If ShowOutput AndAlso Not Await Project.ExportTableAsync(clsProject.SelectedData, IO.Path.Combine(Folder, "Selected Data.txt"), $"SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.Selected)}", prog, Threading.CancellationToken.None, False) Then Return False
        Dim Before As Dictionary(Of String, Date) = IO.Directory.GetFiles(Folder).ToDictionary(Function(f) f, Function(f) IO.File.GetLastWriteTimeUtc(f), System.StringComparer.OrdinalIgnoreCase)
        prog?.Report(New clsProgress($"Running {IO.Path.GetFileName(Script)}..."))
        Try
            Using p As Process = Process.Start(New ProcessStartInfo(PythonExe, $"""{Script}""") With {.WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True})
                Dim Output As Task(Of String) = p.StandardOutput.ReadToEndAsync, Errors As Task(Of String) = p.StandardError.ReadToEndAsync
                IO.File.WriteAllText(IO.Path.ChangeExtension(Script, ".out"), Await Output)
                IO.File.WriteAllText(IO.Path.ChangeExtension(Script, ".err"), Await Errors)
                Await Task.Run(Sub() p.WaitForExit())
                If ShowOutput Then
                    For Each f As String In IO.Directory.GetFiles(Folder)
                        If (Not Before.ContainsKey(f) OrElse IO.File.GetLastWriteTimeUtc(f) > Before(f)) AndAlso Not {".out", ".err"}.Contains(IO.Path.GetExtension(f).ToLower) Then StartProcess(f, Nothing)
                    Next
                End If
                Return p.ExitCode = 0
            End Using
        Finally
            prog?.Report(Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Import > Open Data File/Table: a data file of any of the supported formats is opened as a table: its datasets are
    ''' mapped onto WRDB fields (clsExternalData's mapping of a data source) and read into the project's external-data
    ''' table, which a browser then shows (as File > Open External Database Table does for a database table).
    ''' </summary>
    Friend Async Sub ImportData(prog As IProgress(Of clsProgress))
        Dim FileName As String
        Using dlg As New OpenFileDialog With {.Title = "Open Data File", .CheckFileExists = True, .Filter = "All Files (*.*)|*.*"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            FileName = dlg.FileName
        End Using
        Try
            Using ext As New clsExternalData(Project.Clone(), clsData.Instantiate(FileName), False)
                If Not ext.ShowTableMapping(Me) Then Exit Sub
                Dim res = Await ext.GetDataAsync("", False)
                If res.Tablename IsNot Nothing Then Await OpenDataTableAsync(res.Tablename, prog, Nothing, "")
            End Using
        Catch ex As Exception
            ErrorMsg($"Unable to open {FileName}.", ex, Project)
        End Try
    End Sub

#Region " Selection "

    ''' <summary>
    ''' The main selection: makes the user's selected-data view (clsProject.SelectedView) hold the
    ''' records of SelectString and shows them in the selected-data browser. SelectActiveAppend adds
    ''' the records to the prior selection, SelectDrilldown selects among the prior selection's
    ''' records; the create options replace it. The query, its time, its record count and the table it
    ''' came from are kept for ConfirmSelectionAsync and ReselectDataAsync. Unless SuppressConfirmation,
    ''' the number of records selected is shown.
    ''' </summary>
    Friend Async Function SelectDataAsync(SelectString As String,
                                          SelectOption As clsApplicationSettings.enumSelectOption,
                                          SuppressConfirmation As Boolean,
                                          prog As IProgress(Of clsProgress),
                                          ct As Threading.CancellationToken) As Task(Of Boolean)
        If Project Is Nothing OrElse String.IsNullOrWhiteSpace(SelectString) Then Return False
        Dim SQL As String = SelectString
        Try
            prog?.Report(New clsProgress("Selecting data..."))
            Dim PriorSQL As String = FormatSQL(ApplicationSettings.GetKey(modSettings.enumKey.PriorSelectSQL, ""), True)
            Select Case SelectOption
                Case clsApplicationSettings.enumSelectOption.SelectActiveAppend
                    If PriorSQL <> "" Then SQL = $"{PriorSQL} UNION {SelectString}"
                Case clsApplicationSettings.enumSelectOption.SelectDrilldown
                    If PriorSQL <> "" AndAlso ActiveTableName() <> "" Then SQL = SelectString.Replace(Project.FullTableName(ActiveTableName), $"({PriorSQL})")
            End Select

            If Not Await ClearPriorQueryAsync(prog, ct) Then Return False
            Await Project.DB.ExecuteNonQueryAsync($"CREATE VIEW {Project.DB.FullTableName(clsProject.SelectedView)} AS {SQL}", Nothing, ct)
            Dim Count As Integer = CInt(TestNull(Await Project.DB.ExecuteScalarAsync($"SELECT COUNT(*) FROM {Project.DB.FullTableName(clsProject.SelectedView)}", ct), 0))

            ApplicationSettings.SetKey(modSettings.enumKey.PriorSelectSQL, SQL)
            ApplicationSettings.SetKey(modSettings.enumKey.LastQuerySQL, SQL)
            ApplicationSettings.SetKey(modSettings.enumKey.PriorSelectDateTime, Now.ToString(Globalization.CultureInfo.InvariantCulture))
            ApplicationSettings.SetKey(modSettings.enumKey.ActiveTableSelectCount, Count.ToString)
            ApplicationSettings.SetKey(modSettings.enumKey.Data_Fields_Name, If(ActiveTableName() = "", "", Project.FullTableName(ActiveTableName)))

            prog?.Report(Nothing)
            Await SelectDisplay()
            If SuppressConfirmation OrElse ApplicationSettings.ExpertMode Then
                WriteStatus($"{Count:N0} records selected", 5)
            Else
                MessageBox.Show(Me, $"{Count:N0} records were selected.", "Select Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return True
        Catch ex As OperationCanceledException
            Return False
        Catch ex As Exception
            WarningMsg("Unable to select the data.", SQL, ex)
            Return False
        Finally
            prog?.Report(Nothing)
        End Try
    End Function

    ''' <summary>
    ''' "" when the prior selection came from the active table; otherwise what the user should know
    ''' about it before an operation uses the selected records (shown by frmConfirmSelection).
    ''' </summary>
    Friend Function IsSelectionCurrent(TableName As String) As String
        If TableName = "" Then TableName = ActiveTableName()
        If TableName = "" Then Return ""
        Dim PriorTable As String = ApplicationSettings.GetKey(modSettings.enumKey.Data_Fields_Name, "")
        If ApplicationSettings.GetKey(modSettings.enumKey.PriorSelectSQL, "") = "" OrElse PriorTable = "" Then Return $"No records have been selected from table {TableName} yet."
        ' the settings outlive the project: a selection made in another project's database is none here
        If Not Project.DB.ViewExists(clsProject.SelectedData) AndAlso Not Project.DB.TableExists(clsProject.SelectedData) Then Return $"No records have been selected from table {TableName} yet."
        If Not PriorTable.Equals(Project.FullTableName(TableName), StringComparison.OrdinalIgnoreCase) Then Return $"The selected records came from table {PriorTable}, not from the active table {TableName}."
        Return ""
    End Function

    ''' <summary>
    ''' The query of a menu selection: every record of the active table (SelectActiveCreate) or of all
    ''' open Working and Master tables (SelectAllCreate), with the clause that follows "FROM table Dta"
    ''' (" WHERE ...", or joins and a WHERE clause, as the query forms build it).
    ''' </summary>
    Friend Function SelectBuildQuery(SelectOption As clsApplicationSettings.enumSelectOption, WhereClause As String) As String
        Dim Tables As New List(Of String)
        If SelectOption = clsApplicationSettings.enumSelectOption.SelectAllCreate Then
            For Each frm As Form In WRDBForms.Values
                Dim b = TryCast(frm, frmBrowser)
                If b IsNot Nothing AndAlso (b.TableType = clsProject.enumTableTypes.Working OrElse b.TableType = clsProject.enumTableTypes.Master) AndAlso Not Tables.Contains(b.TableName) Then Tables.Add(b.TableName)
            Next
        End If
        If Tables.Count = 0 AndAlso ActiveTableName() <> "" Then Tables.Add(ActiveTableName)
        Dim Where As String = If(String.IsNullOrWhiteSpace(WhereClause), "", " " & WhereClause.Trim)
        Return String.Join(" UNION ", From t In Tables Select $"SELECT {Project.DataFields("")} FROM {Project.FullTableName(t)} Dta{Where}")
    End Function

#End Region

#Region " Edit menu "

    ''' <summary>
    ''' Edit | Restore Table: puts back the copy of the active table that Edit | Backup Table made this
    ''' session (TempPathRoot\Table.txt), replacing the table's records.
    ''' </summary>
    Private Async Function EditRestore() As Task(Of Boolean)
        If ActiveBrowser Is Nothing Then Return False
        Dim BackupFile As String = IO.Path.Combine(clsProject.TempPathRoot, $"{ActiveTableName}.txt")
        If Not IO.File.Exists(BackupFile) Then
            WarningMsg($"No backup of {ActiveTableName} was made during this session; use Edit | Backup Table before a change you may want to undo.")
            Return False
        End If
        If MessageBox.Show($"Replace all records of {ActiveTableName} with the backup made at {IO.File.GetLastWriteTime(BackupFile):t}?", "Restore Table", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Return False
        Using cts As New CancellationTokenSourceEx(Cancellation)
            If Not Await Project.ImportTableAsync(ActiveTableName, BackupFile, False, False, prog, cts.Token) Then Return False
        End Using
        frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Restore, Project.GetRecordCount(ActiveTableName), "", "", "", Nothing, False)
        Await ActiveBrowser.FillGridAsync
        WriteStatus($"{ActiveTableName} was restored from its backup.", 5)
        Return True
    End Function

    ''' <summary>Edit | Show All Owners' Records: the active browser shows every owner's records (and the Owner column), or only the user's.</summary>
    Private Async Function EditShowAll() As Task(Of Boolean)
        If ActiveBrowser Is Nothing Then Return False
        mnuEditShowAll.Checked = Not mnuEditShowAll.Checked
        ActiveBrowser.ShowAllOwnerRecords = mnuEditShowAll.Checked
        Return Await ActiveBrowser.FillGridAsync
    End Function

    ''' <summary>Edit | Allow Editing of Master Table: the Master table's browser may then be edited like a Working table's.</summary>
    Private Sub EditMaster()
        If Not Project.IsLoggedIn AndAlso Not Project.IsMinUserRole(clsProject.enumRoles.Executor) Then
            WarningMsg($"Only the Project Supervisor or users with the {clsProject.enumRoles.Executor} role may edit the Master table.")
            Exit Sub
        End If
        AllowEditMaster = Not AllowEditMaster
        mnuEditMaster.Checked = AllowEditMaster
        EnableBrowserMenus()
    End Sub

    ''' <summary>Edit | Edit Table Info: the table's description in the Tracking table, through frmTracking in Edit mode.</summary>
    Private Sub EditTableInfo(TableName As String)
        If String.IsNullOrEmpty(TableName) Then Exit Sub
        Try
            Using cn As Common.DbConnection = Project.DB.CreateConnection(), cmd As Common.DbCommand = Project.DB.CreateCommand($"SELECT Description FROM {Project.FullTableName(clsProject.enumTableTypes.Tracking)} WHERE Temp_DB_Name=@Name", cn)
                cn.Open()
                Dim pName As Common.DbParameter = cmd.CreateParameter() : pName.ParameterName = "@Name" : pName.Value = TableName : cmd.Parameters.Add(pName)
                Using frm As New frmTracking(frmTracking.enumTrackingMode.Edit, TableName, TestNull(cmd.ExecuteScalar(), ""))
                    If frm.ShowDialogEx(Me) <> DialogResult.OK Then Exit Sub
                    SetTableDescription(TableName, frm.txtDescription.Text)
                End Using
            End Using
        Catch ex As Exception
            ErrorMsg("Unable to edit the table information.", ex, Project)
        End Try
    End Sub

    ''' <summary>Stores Description as the table's description in the Tracking table.</summary>
    Friend Sub SetTableDescription(TableName As String, Description As String)
        Using cn As Common.DbConnection = Project.DB.CreateConnection(), cmd As Common.DbCommand = Project.DB.CreateCommand($"UPDATE {Project.FullTableName(clsProject.enumTableTypes.Tracking)} SET Description=@Desc WHERE Temp_DB_Name=@Name", cn)
            cn.Open()
            Dim pDesc As Common.DbParameter = cmd.CreateParameter() : pDesc.ParameterName = "@Desc" : pDesc.Value = Description : cmd.Parameters.Add(pDesc)
            Dim pName As Common.DbParameter = cmd.CreateParameter() : pName.ParameterName = "@Name" : pName.Value = TableName : cmd.Parameters.Add(pName)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' Edit | Import | LSPC/EFDC Files: the series of an LSPC .air or EFDC .out file that frmImportLSPC selects (stations, parameters
    ''' with their multiplier or C2F/F2C code and new name, date range, optional filtering) are appended to the active Working table;
    ''' with ImportAll every series is taken as read.
    ''' </summary>
    Friend Async Function EditImportLSPCAsync(ImportAll As Boolean, progAll As IProgress(Of clsProgress), prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        If ActiveBrowser Is Nothing OrElse ActiveTableType <> clsProject.enumTableTypes.Working Then
            WarningMsg("Please open the Working table the model results are to be appended to.")
            Return False
        End If
        Dim FileName As String
        Using dlg As New OpenFileDialog With {.Title = "Import LSPC/EFDC File", .Filter = "LSPC Input Files|*.air|LSPC/EFDC Output Files|*.out|All Files|*.*"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
            FileName = dlg.FileName
        End Using
        Using ds As clsData = clsData.Instantiate(FileName)
            Dim Stations As List(Of String) = ds.StationIDs, Params As List(Of String) = ds.PCodes
            Dim Dates As List(Of Date) = ds.Dates
            Dim SelSta As Dictionary(Of String, String) = Stations.ToDictionary(Function(x) x, Function(x) x)
            Dim SelPar As Dictionary(Of String, String) = Params.ToDictionary(Function(x) x, Function(x) x & vbTab & "1")
            Dim MinDate As Date = If(Dates.Count = 0, Date.MinValue, Dates.First), MaxDate As Date = If(Dates.Count = 0, Date.MaxValue, Dates.Last)
            Dim ThreshDev As Single = Single.NaN
            If Not ImportAll Then
                Using frm As New frmImportLSPC
                    frm.Initialize(Stations, Params.ToDictionary(Function(x) x, Function(x) x))
                    If Dates.Count > 0 Then frm.dtStart.MinDate = MinDate : frm.dtStart.MaxDate = MaxDate : frm.dtEnd.MinDate = MinDate : frm.dtEnd.MaxDate = MaxDate
                    If frm.ShowDialogEx(Me) <> DialogResult.OK Then Return False
                    SelSta = frm.SelectedStations : SelPar = frm.SelectedParameters
                    MinDate = frm.dtStart.Value : MaxDate = frm.dtEnd.Value
                    If frm.chkFilter.Checked Then ThreshDev = Val(frm.txtThreshDev.Text)
                End Using
            End If
            prog.Report(New clsProgress($"Reading {IO.Path.GetFileName(FileName)}...", True))
            'one filter per series: a row is written for each value the filter keeps, and for each series' last value
            Dim Filters As New Dictionary(Of String, clsFilter), Last As New Dictionary(Of String, (Date, Single))
            Dim ImportFileName As String = CreateTempFile("LSPC", ".txt"), n As Integer = 0
            Using sw As New IO.StreamWriter(ImportFileName)
                sw.WriteLine("Station_ID" & vbTab & "Date_Time" & vbTab & "PCode" & vbTab & "Result")
                ds.Rewind()
                Do While ds.Read
                    Dim Sta As String = ds.Item("Station_ID"), dt As Date
                    If Not SelSta.ContainsKey(Sta) OrElse Not Date.TryParse(ds.Item("Date_Time"), dt) OrElse dt < MinDate OrElse dt > MaxDate Then Continue Do
                    For Each kv In SelPar
                        Dim Value As Single
                        If Not Single.TryParse(ds.Item(kv.Key), Value) Then Continue For
                        Dim PCode As String = kv.Value.Split(vbTab)(0), Mult As String = kv.Value.Split(vbTab)(1)
                        Select Case Mult.ToUpper
                            Case "C2F" : Value = Value * 9 / 5 + 32
                            Case "F2C" : Value = (Value - 32) * 5 / 9
                            Case Else : Value *= Val(Mult)
                        End Select
                        Dim Key As String = SelSta(Sta) & vbTab & PCode
                        If Not Single.IsNaN(ThreshDev) Then
                            If Not Filters.ContainsKey(Key) Then Filters.Add(Key, New clsFilter(ThreshDev))
                            Last(Key) = (dt, Value)
                            If Not Filters(Key).FilterValue(dt, Value) Then Continue For
                        End If
                        sw.WriteLine($"{SelSta(Sta)}{vbTab}{dt:yyyy-MM-dd HH:mm:ss}{vbTab}{PCode}{vbTab}{Value}")
                        n += 1
                    Next
                Loop
                For Each kv In Last
                    sw.WriteLine($"{kv.Key.Split(vbTab)(0)}{vbTab}{kv.Value.Item1:yyyy-MM-dd HH:mm:ss}{vbTab}{kv.Key.Split(vbTab)(1)}{vbTab}{kv.Value.Item2}")
                    n += 1
                Next
            End Using
            Using cts As New CancellationTokenSourceEx(Cancellation)
                If Not Await Project.ImportTableAsync(ActiveTableName, ImportFileName, True, True, prog, cts.Token) Then Return False
            End Using
            frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Import, n, $"Imported from {FileName}", "", "", Nothing, False)
        End Using
        prog.Report(Nothing)
        Return Await ActiveBrowser.FillGridAsync
    End Function

    ''' <summary>
    ''' Database Explorer | Compare Tables: the records of each table that the other lacks, matched on Station_ID, PCode, Date_Time and
    ''' Depth_M (the keys the duplicate check uses), are counted and shown.
    ''' </summary>
    Friend Async Function CompareTables(Table1 As String, Table2 As String, prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        prog.Report(New clsProgress($"Comparing {Table1} and {Table2}...", True))
        Dim Missing = Function(A As String, B As String) $"SELECT COUNT(*) FROM {Project.DB.AddBrackets(A)} T1 WHERE NOT EXISTS (SELECT 1 FROM {Project.DB.AddBrackets(B)} T2 WHERE T1.Station_ID=T2.Station_ID AND T1.PCode=T2.PCode AND T1.Date_Time=T2.Date_Time AND (T1.Depth_M=T2.Depth_M OR (T1.Depth_M IS NULL AND T2.Depth_M IS NULL)))"
        Try
            Using cts As New CancellationTokenSourceEx(Cancellation)
                Dim n1 As Long = CLng(Await Project.DB.ExecuteScalarAsync(Missing(Table1, Table2), cts.Token))
                Dim n2 As Long = CLng(Await Project.DB.ExecuteScalarAsync(Missing(Table2, Table1), cts.Token))
                prog.Report(Nothing)
                MessageBox.Show(If(n1 = 0 AndAlso n2 = 0, $"{Table1} and {Table2} hold the same records.",
                                   $"{n1:N0} records of {Table1} are not in {Table2}.{vbCrLf}{n2:N0} records of {Table2} are not in {Table1}."),
                                "Compare Tables", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Using
            Return True
        Catch ex As Exception
            prog.Report(Nothing)
            ErrorMsg($"Unable to compare {Table1} and {Table2}.", ex, Project)
            Return False
        End Try
    End Function

    ''' <summary>Zips the files of a folder (and its subfolders) into an archive file, as the archive commands save their exports.</summary>
    Friend Async Function ArchiveFolderContents(ZipFile As String, FolderName As String, prog As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
        prog?.Report(New clsProgress($"Saving to zip file {ZipFile}", False))
        Await Task.Run(Sub() Call New ICSharpCode.SharpZipLib.Zip.FastZip().CreateZip(ZipFile, FolderName, True, Nothing), ct)
        Return True
    End Function

    ''' <summary>Edit | Sort: the order of the active browser's records (its sort fields, e.g. "Station_ID ASC").</summary>
    Private Async Function EditSort() As Task(Of Boolean)
        If ActiveBrowser Is Nothing Then Return False
        Using f As New frmSort
            f.lstSort.Items.AddRange(ActiveBrowser.lstSortFields.ToArray)
            If f.ShowDialogEx(Me) <> DialogResult.OK Then Return False
            ActiveBrowser.lstSortFields.Clear()
            ActiveBrowser.lstSortFields.AddRange(f.lstSort.Items.Cast(Of String))
        End Using
        Return Await ActiveBrowser.FillGridAsync
    End Function

    ''' <summary>
    ''' Edit | Paste/Import Records: appends the records on the clipboard (tab-separated, a heading
    ''' line of field names first, as copied from a spreadsheet or a browser) to the active table.
    ''' </summary>
    Private Async Function EditPaste() As Task(Of Boolean)
        If ActiveBrowser Is Nothing Then Return False
        If Not Clipboard.ContainsText Then
            WarningMsg("The clipboard holds no records to paste; copy them (with a line of field names first) from a spreadsheet or another table.")
            Return False
        End If
        Dim PasteFile As String = CreateTempFile("Paste", ".txt")
        IO.File.WriteAllText(PasteFile, Clipboard.GetText)
        Using cts As New CancellationTokenSourceEx(Cancellation)
            If Not Await Project.ImportTableAsync(ActiveTableName, PasteFile, True, True, prog, cts.Token) Then Return False
        End Using
        frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Import, 0, "Records pasted from the clipboard", "", "", Nothing, False)
        Return Await ActiveBrowser.FillGridAsync
    End Function

    ''' <summary>Edit | Reset Ownership of All Records: the Supervisor makes every record of the active table the current user's.</summary>
    Private Async Function EditResetOwner(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        If ActiveBrowser Is Nothing Then Return False
        If Not Project.IsLoggedIn Then
            WarningMsg("Only the Project Supervisor may reset the ownership of records; log in as Supervisor first.")
            Return False
        End If
        If MessageBox.Show($"Make {ApplicationSettings.UserName} the owner of every record in {ActiveTableName}?", "Reset Ownership", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Return False
        prog.Report(New clsProgress($"Resetting the owner of the records in {ActiveTableName}..."))
        Await Project.DB.ExecuteNonQueryAsync($"UPDATE {Project.FullTableName(ActiveTableName)} SET OWNER=NULL")
        Await Project.UpdateOwnerFieldAsync(ActiveTableName)
        prog.Report(Nothing)
        frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Change, 0, "Ownership of all records reset", "", "", Nothing, False)
        Return Await ActiveBrowser.FillGridAsync
    End Function

    ''' <summary>
    ''' Edit | Transfer to Master Table: adds the validated records of the current selection from the
    ''' active Working table to the project's Master table.
    ''' </summary>
    Private Async Function EditTransfer(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        If ActiveBrowser Is Nothing OrElse ActiveTableType() <> clsProject.enumTableTypes.Working Then Return False
        If Project.MasterTableName = "" Then
            WarningMsg("No Master table has been set for this Project; select or create one in the Project Preferences.")
            Return False
        End If
        If Not Await ConfirmSelectionAsync() Then Return False
        Using cts As New CancellationTokenSourceEx(Cancellation)
            If Not Await Project.CopyTableAsync(Project.MasterTableName, clsProject.SelectedData, Project, True, False,
                                                $"SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.Selected)} WHERE Validated={Project.DB.SQLLogical(True)}",
                                                prog, cts.Token) Then Return False
        End Using
        frmJournal.AddJournalEntry(Project, Project.MasterTableName, frmJournal.enumJournalEntry.Transfer, 0, $"Validated records transferred from {ActiveTableName}", "", "", Nothing, False)
        WriteStatus($"The validated records were transferred to {Project.MasterTableName}.", 5)
        Return True
    End Function

    ''' <summary>
    ''' Project Management | Change Schema Version: the Supervisor picks the Project's WRDB schema
    ''' version, and the data and support tables are changed to its structure.
    ''' </summary>
    Private Async Function MgmtChangeSchema(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        If Not Await SupervisorEnabled() Then Return False
        Dim Version As clsProject.enumSchemaVersion = SelectSchemaVersion()
        If Version = clsProject.enumSchemaVersion.Unknown OrElse Version = Project.SchemaVersion Then Return False
        If MessageBox.Show($"All tables of Project {Project.Name} will be changed to schema {Version.ToFmt}; data may be truncated when an older version is chosen, so back up the Project first. Continue?",
                           "Change Schema Version", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.OK Then Return False
        Project.SchemaVersion = Version
        Project.SavePreferences()
        Dim Tables As List(Of String) = Await Project.GetTableListAsync(clsProject.enumTableTypes.Working, clsProject.enumTableTypes.Master)
        For t As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking
            If Await Project.TableExistsAsync(t, "") Then Tables.Add(Project.TableName(t))
        Next
        Using cts As New CancellationTokenSourceEx(Cancellation)
            For Each TableName As String In Tables
                prog.Report(New clsProgress($"Changing the structure of {TableName}..."))
                If Not Await Project.DB.ChangeTableSchemaAsync(TableName, Project.GetTableTemplate(TableName, Version), prog, cts.Token) Then
                    prog.Report(Nothing)
                    WarningMsg($"Unable to change the structure of table {TableName} to schema {Version.ToFmt}.")
                    Return False
                End If
            Next
        End Using
        prog.Report(Nothing)
        WriteStatus($"All tables now have schema {Version.ToFmt}.", 5)
        Return True
    End Function

    ''' <summary>Help | Register Software: registration is made on the WRDB web site (the one Help | Web Site opens).</summary>
    Private Sub HelpRegister()
        StartProcess("http://www.wrdb.example", Nothing)
    End Sub

#Region " Reports "

    ''' <summary>
    ''' The standard reports (Reports menu) and saved SQL reports, made from the selected data: the
    ''' report's records are kept in the project's report table (clsProject.RptData, which other forms
    ''' read) and, unless DataOnly, shown in a report window. Summaries group the records by the fields
    ''' the report is named after; listings sort them; Lab Test Limits lists results outside the
    ''' PCodes table's limits; Statistics, Water Quality Criteria and Excursions come from their own
    ''' routines; a saved report runs its SQL after asking for its {prompts}.
    ''' </summary>
    Friend Async Function ShowReportAsync(ReportType As enumReportType, DataOnly As Boolean, ReportName As String, ReportSQL As String, prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        If Project Is Nothing Then Return False
        If Not DataOnly AndAlso Not Await ConfirmSelectionAsync() Then Return False
        Dim Sel As String = Project.FullTableName(clsProject.enumTableTypes.Selected)
        Dim dt As New DataTable, Title As String = ReportName, Cols As String = "", Landscape As Boolean = False, CrossTab As Boolean = False, HighlightEmpty As Boolean = False
        Dim Fields() As String = Nothing
        Using cts As New CancellationTokenSourceEx(Cancellation)
            Try
                Select Case ReportType
                    Case enumReportType.SumStaPCode : Fields = {"Station_ID", "PCode"} : Title = "Summary by Station and Parameter"
                    Case enumReportType.SumPCodeSta : Fields = {"PCode", "Station_ID"} : Title = "Summary by Parameter and Station"
                    Case enumReportType.SumCCodePCodeSta : Fields = {"CCode", "PCode", "Station_ID"} : Title = "Summary by CCode, Parameter and Station"
                    Case enumReportType.SumSta : Fields = {"Station_ID"} : Title = "Summary by Station"
                    Case enumReportType.SumPCode : Fields = {"PCode"} : Title = "Summary by Parameter"
                    Case enumReportType.SumCCode : Fields = {"CCode"} : Title = "Summary by CCode"
                    Case enumReportType.SumDepth : Fields = {"Station_ID", "PCode", "Date_Time", "Depth_M"} : Title = "Summary by Station, Parameter, Date and Depth"
                    Case enumReportType.SumCCodeRCode : Fields = {"CCode", "RCode"} : Title = "Summary by CCode and RCode"
                    Case enumReportType.SumCCodePCode : Fields = {"CCode", "PCode"} : Title = "Summary by CCode and Parameter"
                    Case enumReportType.SortDate
                        Dim r = Await ShowReportDateTime(Sel, cts.Token)
                        If r.dt Is Nothing Then Return False
                        dt = r.dt : HighlightEmpty = r.HighlightEmpty
                        Title = "Data Sorted by Date-Time" : Landscape = True : CrossTab = True
                    Case enumReportType.SortSta, enumReportType.SortPCode, enumReportType.SortCCode
                        Dim Order As String = Choose(ReportType - enumReportType.SortSta + 1, "Station_ID,PCode,Date_Time", "PCode,Station_ID,Date_Time", "CCode,Station_ID,PCode,Date_Time", "Date_Time,Station_ID,PCode")
                        Title = $"Data Sorted by {Order.Split(","c)(0).Replace("_", " ")}"
                        Landscape = True
                        Await Project.DB.CreateDataTableAsync(dt, $"SELECT Dta.* FROM {Sel} Dta ORDER BY {String.Join(",", From f In Order.Split(","c) Select "Dta." & f)}", cts.Token)
                    Case enumReportType.ScreenLab
                        Title = "Screen by Lab Test Limits"
                        Await Project.DB.CreateDataTableAsync(dt, $"SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.Result, PCodes.Min_Limit, PCodes.Max_Limit FROM {Sel} Dta, {Project.FullTableName(clsProject.enumTableTypes.PCodes)} PCodes " &
                                                                 "WHERE Dta.PCode=PCodes.PCode AND (Dta.Result<PCodes.Min_Limit OR Dta.Result>PCodes.Max_Limit) ORDER BY Dta.Station_ID, Dta.PCode, Dta.Date_Time", cts.Token)
                    Case enumReportType.ScreenOutliers
                        Title = "Screen by Statistical Outliers"
                        Await Project.DB.CreateDataTableAsync(dt, $"SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.Result FROM {Sel} Dta WHERE Dta.Result IS NOT NULL ORDER BY Dta.Station_ID, Dta.PCode, Dta.Date_Time", cts.Token)
                        dt.Columns.Add("Lower_Fence", GetType(Double)) : dt.Columns.Add("Upper_Fence", GetType(Double))
                        ' each station's parameter has its own limits; the values inside them leave the report
                        For Each g In dt.Rows.Cast(Of DataRow).GroupBy(Function(r) (r("Station_ID").ToString, r("PCode").ToString)).ToList
                            Dim o = FindOutliers(g.Select(Function(r) CDbl(r("Result"))).ToList)
                            For i As Integer = 0 To g.Count - 1
                                If o.Outlier(i) Then g(i)("Lower_Fence") = o.LFence : g(i)("Upper_Fence") = o.UFence Else g(i).Delete()
                            Next
                        Next
                        dt.AcceptChanges()
                    Case enumReportType.SumCompStats
                        ' the two data sets are the selected data's two Station/PCode/CCode combinations
                        Dim Sets As New DataTable
                        Await Project.DB.CreateDataTableAsync(Sets, $"SELECT Dta.Station_ID, Dta.PCode, Dta.CCode, MIN(Dta.Date_Time) AS MinDate, MAX(Dta.Date_Time) AS MaxDate FROM {Sel} Dta GROUP BY Dta.Station_ID, Dta.PCode, Dta.CCode ORDER BY Dta.Station_ID, Dta.PCode, Dta.CCode", cts.Token)
                        If Sets.Rows.Count <> 2 Then
                            WarningMsg($"Comparative Statistics compares two data sets: select the records of two Station ID/PCode/CCode combinations (the selected data has {Sets.Rows.Count}).")
                            Return False
                        End If
                        Dim h As New clsHTMLBuilder("Comparative Statistics"), s1 = Sets.Rows(0), s2 = Sets.Rows(1)
                        If Not PerformAnalysis(h, True, enumConsolidate.StationID, clsProject.SelectedData, s1("Station_ID").ToString, s1("PCode").ToString, TestNull(s1("CCode"), "(All)"), CDate(s1("MinDate")).Date, CDate(s1("MaxDate")).Date,
                                               clsProject.SelectedData, s2("Station_ID").ToString, s2("PCode").ToString, TestNull(s2("CCode"), "(All)"), CDate(s2("MinDate")).Date, CDate(s2("MaxDate")).Date) Then Return False
                        Dim FileName As String = IO.Path.Combine(clsProject.TempPathRoot, "Comparative_Statistics.htm")
                        h.Save(FileName)
                        StartProcess(FileName)
                        Return True
                    Case enumReportType.SumStats
                        Dim r = Await ShowReportStats(dt, False, False, "", prog, progAll)
                        If r.dtRpt Is Nothing Then Return False
                        dt = r.dtRpt : CrossTab = r.TabularFormat : Landscape = True
                        Title = If(r.SummaryField = "", "Parameter Statistics", $"Parameter Statistics by {r.SummaryField}")
                    Case enumReportType.ScreenCrit
                        Dim r = Await ShowReportScreenCrit(dt, Title, Cols, Landscape, prog)
                        If r.dt Is Nothing Then Return False
                        dt = r.dt : Title = r.rpt : Cols = r.cols : Landscape = r.landscape
                    Case enumReportType.SumExcursions
                        Dim r = Await ShowReportExcursions(dt, "Parameter Excursions", Cols, Landscape, prog, cts.Token)
                        If r.Item1 Is Nothing Then Return False
                        dt = r.Item1 : Title = r.Item2 : Cols = r.Item3 : Landscape = r.Item4
                    Case enumReportType.SavedReport
                        Dim SQL As String = ReportSQL.Replace("<Data_Fields>", Project.DataFields(""))
                        Dim Prompt As String = GetSQLPrompt(SQL)
                        Do While Prompt <> ""
                            Dim Answer As String = InputBox($"This saved report is prompting you for input.{vbCrLf}{vbCrLf}{Prompt}:", "Saved Report Prompt")
                            If Answer = "" Then Return False
                            SQL = SQL.Replace("{" & Prompt & "}", Answer)
                            Prompt = GetSQLPrompt(SQL)
                        Loop
                        Await Project.DB.CreateDataTableAsync(dt, SQL, cts.Token)
                    Case Else
                        WarningMsg($"The {ReportType} report is not part of this version of WRDB.")
                        Return False
                End Select

                If Fields IsNot Nothing Then
                    Dim g As String = String.Join(",", From f In Fields Select "Dta." & f)
                    Await Project.DB.CreateDataTableAsync(dt, $"SELECT {g}, COUNT(*) AS Num, MIN(Dta.Date_Time) AS First_Date, MAX(Dta.Date_Time) AS Last_Date, " &
                                                              $"MIN(Dta.Result) AS Min_Result, AVG(Dta.Result) AS Avg_Result, MAX(Dta.Result) AS Max_Result FROM {Sel} Dta GROUP BY {g} ORDER BY {g}", cts.Token)
                End If

                ' SQLite leaves computed columns (MIN of a date...) untyped: they take the type of their values, as the report table is saved typed
                If dt.Columns.Cast(Of DataColumn).Any(Function(c) c.DataType Is GetType(Object)) Then
                    Dim Typed As DataTable = dt.Clone
                    For Each c As DataColumn In Typed.Columns
                        If c.DataType IsNot GetType(Object) Then Continue For
                        Dim v As Object = dt.Rows.Cast(Of DataRow).Select(Function(r) r(c.Ordinal)).FirstOrDefault(Function(o) Not IsDBNull(o))
                        c.DataType = If(v Is Nothing, GetType(String), If(TypeOf v Is String AndAlso IsDate(v), GetType(Date), v.GetType))
                    Next
                    For Each r As DataRow In dt.Rows
                        Typed.ImportRow(r)
                    Next
                    dt = Typed
                End If
                prog.Report(New clsProgress("Saving report data..."))
                If Not Await Project.DB.SaveTableAsync(clsProject.RptData, dt, prog, cts.Token) Then Return False
                prog.Report(Nothing)
                If Not DataOnly Then Call New frmReport(dt, Title, Cols, Landscape, True, CrossTab, HighlightEmpty).ShowEx(Me)
                Return True
            Catch ex As OperationCanceledException
                Return False
            Finally
                prog.Report(Nothing)
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Reports | Sort by | Date-Time: a cross-tab of the selected results as frmDateTime sets it, their dates (as they are,
    ''' or by day, month or year, with empty rows for the missing periods if asked) down and their stations (or parameters)
    ''' across; each cell lists the results (after their RCodes if asked) or gives their average, minimum or maximum. With
    ''' stations across, weighted averages add a column weighting each station's average by its Stations field. A cell
    ''' holding an excursion of the criteria ends in "*" (the report shows it red).
    ''' </summary>
    Private Async Function ShowReportDateTime(Sel As String, ct As Threading.CancellationToken) As Task(Of (dt As DataTable, HighlightEmpty As Boolean))
        Dim ByStation As Boolean, Agg As String, Show As String, AddRows As Boolean, HighlightEmpty As Boolean, WtdField As String, Crit As clsCriteria = Nothing
        Using f As New frmDateTime
            If f.ShowDialogEx(Me) <> DialogResult.OK Then Return (Nothing, False)
            ByStation = f.optStations.Checked : Agg = f.cboAggregate.Text : Show = f.cboDisplay.Text : AddRows = f.chkAddRows.Checked
            HighlightEmpty = f.chkHighlightEmpty.Checked : WtdField = f.cboWtdAvgField.Text
            If f.chkHighlightExcursions.Checked Then Crit = Await clsCriteria.CreateAsync(Project, clsProject.SelectedData, If(f.cboRegGroup.Text.StartsWith("("), "", f.cboRegGroup.Text), ct)
        End Using
        Dim Data As New DataTable, Weights As New DataTable
        Await Project.DB.CreateDataTableAsync(Data, $"SELECT Dta.Station_ID, Dta.PCode, Dta.Date_Time, Dta.RCode, Dta.Result FROM {Sel} Dta WHERE Dta.Result IS NOT NULL ORDER BY Dta.Date_Time", ct)
        If Show = "Weighted Averages" Then Await Project.DB.CreateDataTableAsync(Weights, $"SELECT Station_ID, {WtdField} FROM {Project.FullTableName(clsProject.enumTableTypes.Stations)} WHERE {WtdField} IS NOT NULL", ct)
        Dim RowKey As String = If(ByStation, "PCode", "Station_ID"), ColKey As String = If(ByStation, "Station_ID", "PCode")
        Dim Period = Function(d As Date) If(Agg = "Day", d.Date, If(Agg = "Month", New Date(d.Year, d.Month, 1), If(Agg = "Year", New Date(d.Year, 1, 1), d)))
        Dim IsExcursion = Function(r As DataRow) As Boolean
                              Dim v As Double = r("Result"), Min As Double, Max As Double
                              Return Crit IsNot Nothing AndAlso Crit.TryGetCriteria(r("Station_ID").ToString, r("PCode").ToString, CDate(r("Date_Time")), TestNull(r("RCode"), ""), v, Min, Max) AndAlso (v < Min OrElse v > Max)
                          End Function
        Dim dt As New DataTable
        dt.Columns.Add(RowKey, GetType(String)) : dt.Columns.Add("Date_Time", GetType(Date))
        For Each c In (From r In Data.AsEnumerable Select Key = r(ColKey).ToString Distinct Order By Key)
            dt.Columns.Add(c, GetType(String))
        Next
        If Show = "Weighted Averages" Then dt.Columns.Add("Weighted_Avg", GetType(String))
        For Each k In From r In Data.AsEnumerable Group r By Key = r(RowKey).ToString Into Group Order By Key
            Dim Periods = k.Group.GroupBy(Function(r) Period(CDate(r("Date_Time")))).ToDictionary(Function(g) g.Key)
            Dim Dates As List(Of Date) = Periods.Keys.OrderBy(Function(d) d).ToList
            If AddRows AndAlso Agg <> "None" Then
                Dim Last As Date = Dates.Last : Dates.Clear()
                Dim d As Date = Periods.Keys.Min
                Do While d <= Last
                    Dates.Add(d) : d = If(Agg = "Day", d.AddDays(1), If(Agg = "Month", d.AddMonths(1), d.AddYears(1)))
                Loop
            End If
            For Each d In Dates
                Dim Row As DataRow = dt.Rows.Add(k.Key, d)
                If Not Periods.ContainsKey(d) Then Continue For
                Dim SumW As Double = 0, SumWX As Double = 0
                For Each c In Periods(d).GroupBy(Function(r) r(ColKey).ToString)
                    Dim Vals As List(Of Double) = c.Select(Function(r) CDbl(r("Result"))).ToList
                    Dim Mark As String = If(c.Any(IsExcursion), "*", "")
                    Select Case Show
                        Case "Averages", "Weighted Averages" : Row(c.Key) = Vals.Average.ToString("0.###") & Mark
                        Case "Minima" : Row(c.Key) = Vals.Min.ToString("0.###") & Mark
                        Case "Maxima" : Row(c.Key) = Vals.Max.ToString("0.###") & Mark
                        Case Else : Row(c.Key) = String.Join(vbCrLf, From r In c Select If(Show.StartsWith("Prepend"), TestNull(r("RCode"), ""), "") & r("Result").ToString & If(IsExcursion(r), "*", ""))
                    End Select
                    For Each w In If(Show = "Weighted Averages", Weights.Select($"Station_ID='{c.Key.Replace("'", "''")}'"), {})
                        SumW += CDbl(w(1)) : SumWX += CDbl(w(1)) * Vals.Average
                    Next
                Next
                If SumW <> 0 Then Row("Weighted_Avg") = (SumWX / SumW).ToString("0.###")
            Next
        Next
        Return (dt, HighlightEmpty)
    End Function

#End Region

    ''' <summary>Edit | Edit as Time Series: the time-series editor corrects the selected records of the active table.</summary>
    Private Async Function EditTimeSeries() As Task(Of Boolean)
        If ActiveBrowser Is Nothing Then Return False
        If Not Await ConfirmSelectionAsync() Then Return False
        Call New frmTimeSeriesEditor().ShowEx(Me)
        Return True
    End Function

End Class
