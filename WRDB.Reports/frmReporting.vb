' Shows RDL report files from one directory in a report viewer and runs them locally. In
' standalone mode the constructor adds a toolbar with a configure button, a report list and a run
' button. Picking a report shows its description, and running one goes through RefreshLocalReport.
' That method loads the report info, resets the viewer and calls GetParameters, which resolves
' defaults in InitializeDefaultsForPrompt and may prompt the user; it then fills each named data
' source. ReportDir, _ReportName and ReportInfo are state shared by all of these, and ReportInfo
' is rebuilt only when the report path differs from LastReport.
Option Explicit On

Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Xml.Linq
Imports WRDB.Controls
Imports WRDB.Data
Public Class frmReporting

    Public Project As clsProject

    Public ReportDir As String
    ''' <summary>
    ''' Full path of the report that RefreshLocalReport last built ReportInfo for; when the same
    ''' path runs again, ReportInfo and the parameter values it holds are reused.
    ''' </summary>
    Dim LastReport As Object = ""

    Private ReportInfo As RdlViewer.clsReportInfo

    ''' <summary>
    ''' Decides whether the constructor builds the toolbar and whether the Shown handler waits for a
    ''' choice instead of running the report at once.
    ''' </summary>
    Private ReadOnly _IsStandAlone As Boolean = False
    Private _ReportName As String
    Private ReadOnly _Timeout As Integer

    Public Sub New(ReportDir As String, Timeout As Integer, ReportName As String, Project As clsProject, Optional IsStandAlone As Boolean = False)

        Try

            InitializeComponent()

            Me.ReportDir = ReportDir
            _Timeout = Timeout
            ' A directory such as "C:\Reports" becomes "C:\Reports\" before any later check or
            ' use.
            If Not Me.ReportDir.EndsWith("\") Then Me.ReportDir += "\"
            _ReportName = ReportName
            Me.Project = Project
            _IsStandAlone = IsStandAlone

            Me.Text = "WRDB Report - " & Me.Project.Name

            If Me.ReportDir <> "" And IsStandAlone Then
                Dim ToolStrip As ToolStrip = ReportViewer1.Controls.Find("toolStrip1", True)(0)   'grab the toolstrip from the report viewer

                ' The custom buttons go on a second tool strip added to the viewer's own controls,
                ' next to its built-in toolbar.
                Dim ts As New ToolStrip
                ReportViewer1.Controls.Add(ts)

                ts.GripStyle = ToolStripGripStyle.Hidden

                With ts
                    btnConfig = New ToolStripButton(" Configure... ")
                    With btnConfig
                        .Alignment = ToolStripItemAlignment.Left
                        .ToolTipText = "Configure WRDB Reporting Tool"
                        .Font = New Font(.Font, FontStyle.Bold)
                    End With
                    .Items.Add(btnConfig)

                    cboReports = New ToolStripComboBox("Reports")
                    With cboReports
                        .Alignment = ToolStripItemAlignment.Left

                        ' cboReports is already assigned at this point, which FillReportList needs
                        ' because it clears and fills that combo's items; setting Sorted
                        ' afterwards still orders the items already added.
                        Call FillReportList()

                        .Sorted = True
                        .DropDownStyle = ComboBoxStyle.DropDownList
                        .AutoSize = False
                        .Width = 300
                        ' With Width at 300 the drop-down opens 600 pixels wide, so long report
                        ' names fit.
                        .DropDownWidth = .Width * 2

                        .ToolTipText = "Select report from list"
                    End With
                    .Items.Add(cboReports)

                    btnReselect = New ToolStripButton(" Run Report ")
                    With btnReselect
                        .Alignment = ToolStripItemAlignment.Left
                        .ToolTipText = "Prompt for parameters and display the selected report below"
                        .Font = New Font(.Font, FontStyle.Bold)
                    End With
                    .Items.Add(btnReselect)

                End With

            End If

        Catch ex As Exception
            ' A failure is reported but construction still returns, so the form can open with a
            ' partial toolbar.
            Call frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' These are created only in standalone mode and stay Nothing otherwise, which is why the Shown
    ''' handler and RefreshLocalReport test cboReports before using it.
    ''' </summary>
    Public WithEvents btnConfig As ToolStripButton = Nothing
    Public WithEvents btnReselect As ToolStripButton = Nothing
    Public WithEvents cboReports As ToolStripComboBox = Nothing
    ''' <summary>
    ''' Opens the configuration dialog with the current project and directory; only OK replaces
    ''' them, but the report list is refilled either way.
    ''' </summary>
    Private Sub btnConfig_Click(sender As Object, e As EventArgs) Handles btnConfig.Click
        Dim form As frmConfigWRDB

        Try
            form = New frmConfigWRDB(Project.Name, ReportDir)

            If form.ShowDialog(Me) = DialogResult.OK Then
                Project = New clsProject(form.ProjectName, False)
                Me.Text = "WRDB Report - " & Project.Name
                ReportDir = form.ReportDir
            End If

            form.Dispose()

            Call FillReportList()

            form = Nothing

        Catch ex As Exception
            Call frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' The list shows names without extension, so the file name is rebuilt here and the viewer is
    ''' cleared so that output from the previous report does not sit under the new description.
    ''' </summary>
    Private Sub cboReports_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReports.SelectedIndexChanged
        Try
            ' Skips empty selections, so an empty list never leads to a lookup of a file named
            ' ".rdl".
            If cboReports.Text = "" Then Exit Sub

            cboReports.ToolTipText = cboReports.Text

            _ReportName = cboReports.Text & ".rdl"

            ReportViewer1.Clear()

            Call DisplayReportDescription()

        Catch ex As Exception
            Call frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a fresh ReportInfo for the selected file and writes its name and description into the
    ''' label; RefreshLocalReport may later reuse this instance.
    ''' </summary>
    Private Sub DisplayReportDescription()

        ReportInfo = New RdlViewer.clsReportInfo(Path.Combine(ReportDir, _ReportName))
        ReportInfo.Initialize()

        With lblDescription
            ' A report language such as "es" or "es-MX" selects the Spanish texts; any other value
            ' falls back to English.
            If ReportInfo.ReportProperties.Language Like "es*" Then
                .Text = "Informe: " & Path.GetFileNameWithoutExtension(ReportInfo.FileName) & vbNewLine & vbNewLine
                ' Literal backslash-n pairs in the stored description are turned into real line
                ' breaks.
                .Text &= modCommon.TestNull(ReportInfo.ReportProperties.Description.Replace("\n", vbNewLine), "No hay descripción del informe disponible...")
                .Text &= vbNewLine & vbNewLine & "(Haga clic en este cuadro para borrar la descripción del informe)"
            Else
                .Text = "Report: " & Path.GetFileNameWithoutExtension(ReportInfo.FileName) & vbNewLine & vbNewLine
                .Text &= modCommon.TestNull(ReportInfo.ReportProperties.Description.Replace("\n", vbNewLine), "No report description available...")
                .Text &= vbNewLine & vbNewLine & "(Click on this box to clear the report description)"
            End If

            ' The label stays up until it is clicked or a report is run.
            .Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Lists only top-level .rdl files. A name with "!" is tied to a project: "Lake!Summary.rdl"
    ''' appears only when the project name equals "Lake" in any letter case, while "Summary.rdl"
    ''' always appears.
    ''' </summary>
    Private Sub FillReportList()

        cboReports.Items.Clear()

        If Not My.Computer.FileSystem.DirectoryExists(ReportDir) Then
            Call modCommon.WarningMsg(String.Format("Unable to find specified report directory\n\n{0}\n\nPlease reconfigure reports to point to valid directory.", ReportDir.Replace("\", "\\")).ToFmt(), "", Nothing, False, "WRDB Warning")
            ' The list stays empty when the directory is missing.
            Exit Sub
        End If

        For Each filename As String In My.Computer.FileSystem.GetFiles(ReportDir, FileIO.SearchOption.SearchTopLevelOnly, "*.rdl")
            Dim NodeTxt = Path.GetFileNameWithoutExtension(filename)
            If Not NodeTxt.Contains("!") OrElse NodeTxt.Split("!")(0).ToUpper = Project.Name.ToUpper Then
                cboReports.Items.Add(NodeTxt)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Saves the window position under the same key that the Load handler reads back.
    ''' </summary>
    Private Sub frmReporting_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Call modCommon.SaveWindowPos("WRDB", Me)

    End Sub

    Private Sub frmReporting_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            Call modCommon.GetWindowPos("WRDB", Me, ApplicationSettings.SingleScreen)
        Catch ex As Exception
            Call frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Needs ReportInfo to be initialized and LocalReport.ReportPath to be set, which
    ''' RefreshLocalReport does before calling GetParameters. It gives every parameter a value that
    ''' the prompt can show.
    ''' </summary>
    Private Sub InitializeDefaultsForPrompt()
        ' Values set here take priority, because the passes below only replace blank values.
        ReportInfo.SetParameterDefaults(Project)

        Dim rdlPath As String = ReportViewer1.LocalReport.ReportPath
        If String.IsNullOrWhiteSpace(rdlPath) OrElse Not File.Exists(rdlPath) Then
            Exit Sub
        End If

        ' The report file is parsed again here to read data sources, datasets and parameter nodes
        ' that ReportInfo does not expose.
        Dim doc As XDocument = XDocument.Load(rdlPath)
        Dim ns As XNamespace = doc.Root.GetDefaultNamespace()

        ' Maps each data source name to its connect string; a duplicate name or a missing Name
        ' attribute throws, and GetParameters catches it.
        Dim dataSourceMap As Dictionary(Of String, String) =
            doc.Descendants(ns + "DataSource").
            ToDictionary(
                Function(ds) ds.Attribute("Name").Value,
                Function(ds) ds.Descendants(ns + "ConnectString").FirstOrDefault()?.Value
            )

        ' Track all DataSet results in memory (keyed by DataSet name)
        Dim dataSetTables As New Dictionary(Of String, DataTable)(StringComparer.OrdinalIgnoreCase)

        ' ----- Fill all queryable DataSets (populates DataSources) -----
        For Each dataSetElem In doc.Descendants(ns + "DataSet")
            ' Datasets with query parameters are skipped because their inputs are not known yet;
            ' only parameterless lookup queries are run here.
            Dim hasParams = dataSetElem.Descendants(ns + "QueryParameter").Any()
            If hasParams Then
                Continue For
            End If

            Dim dataSetName As String = dataSetElem.Attribute("Name")?.Value
            Dim dataSourceName As String = dataSetElem.Descendants(ns + "DataSourceName").FirstOrDefault()?.Value
            Dim commandText As String = dataSetElem.Descendants(ns + "CommandText").FirstOrDefault()?.Value

            If String.IsNullOrWhiteSpace(dataSetName) _
               OrElse String.IsNullOrWhiteSpace(dataSourceName) _
               OrElse String.IsNullOrWhiteSpace(commandText) Then
                Continue For
            End If

            Dim connString As String = Nothing
            If dataSourceMap.ContainsKey(dataSourceName) Then
                connString = dataSourceMap(dataSourceName)
            End If

            If String.IsNullOrWhiteSpace(connString) Then
                Continue For
            End If

            ' When the connect string does not name an authentication mode, Windows integrated
            ' security is added.
            If Not connString.Contains("Integrated Security=", StringComparison.OrdinalIgnoreCase) Then
                connString &= ";Integrated Security=True"
            End If

            Dim dt As New DataTable()

            Using cn As New System.Data.SqlClient.SqlConnection(connString)
                Using cmd As New System.Data.SqlClient.SqlCommand(commandText, cn)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cmd)
                        ' Fill opens and closes the connection itself, and it runs synchronously
                        ' on the UI thread.
                        da.Fill(dt)
                    End Using
                End Using
            End Using

            ' The case-insensitive key lets a parameter's DataSetReference find this table even if
            ' its name differs in letter case.
            dataSetTables(dataSetName) = dt

            ReportViewer1.LocalReport.DataSources.Add(
                New Microsoft.Reporting.WinForms.ReportDataSource(dataSetName, dt))
        Next

        ' ----- Build a dictionary of: parameterName -> ReportParameter node -----
        Dim dsRefMap As Dictionary(Of String, XElement) =
        doc.Descendants(ns + "ReportParameter").
            ToDictionary(
                Function(x) x.Attribute("Name").Value,
                Function(x) x,
                StringComparer.OrdinalIgnoreCase
            )

        ' ----- FIRST PASS: apply WRDB defaults and handle DataSetReference defaults -----
        Dim firstPassList As New List(Of ReportParameter)

        ' First pass: a blank parameter takes the first row of the dataset its valid values
        ' reference. For example, with DataSetName "Stations" and ValueField "StationID", a first
        ' row holding "S01" gives "S01". Without a usable field it takes the first column, and
        ' failing that the RDL default.
        For Each p As RdlViewer.ReportParmInfo In ReportInfo.ReportParameters

            Dim newValue As String = p.Value

            If String.IsNullOrWhiteSpace(newValue) AndAlso dsRefMap.ContainsKey(p.Name) Then

                Dim reportParamNode As XElement = dsRefMap(p.Name)

                Dim dsRefDataSetName As String = reportParamNode.
                    Descendants(ns + "ValidValues").
                    Descendants(ns + "DataSetReference").
                    Descendants(ns + "DataSetName").
                    FirstOrDefault()?.Value

                Dim dsValueField As String = reportParamNode.
                    Descendants(ns + "ValidValues").
                    Descendants(ns + "DataSetReference").
                    Descendants(ns + "ValueField").
                    FirstOrDefault()?.Value

                If Not String.IsNullOrWhiteSpace(dsRefDataSetName) AndAlso
                   dataSetTables.ContainsKey(dsRefDataSetName) Then

                    Dim tbl As DataTable = dataSetTables(dsRefDataSetName)

                    If tbl.Rows.Count > 0 Then
                        If Not String.IsNullOrWhiteSpace(dsValueField) AndAlso
                           tbl.Columns.Contains(dsValueField) Then
                            newValue = Convert.ToString(tbl.Rows(0)(dsValueField))
                        ElseIf tbl.Columns.Count > 0 Then
                            newValue = Convert.ToString(tbl.Rows(0)(0))
                        End If
                    End If
                End If

                ' Falls back to the first RDL default value, which may be a plain literal or one
                ' of the date expressions that ResolveRdlDefaultValue understands.
                If String.IsNullOrWhiteSpace(newValue) Then
                    Dim rawDefault As String = reportParamNode.
                        Descendants(ns + "DefaultValue").
                        Descendants(ns + "Values").
                        Descendants(ns + "Value").
                        FirstOrDefault()?.Value

                    newValue = ResolveRdlDefaultValue(rawDefault)
                End If
            End If

            ' Nothing means no value could be resolved, so the parameter is left out, while an
            ' empty string is still sent; a parameter is visible when it is not hidden.
            If newValue IsNot Nothing Then
                p.Value = newValue
                firstPassList.Add(New ReportParameter(p.Name, newValue, Not p.Hidden))
            End If
        Next

        ' Setting the parameters lets the viewer work out the valid values of dependent parameters
        ' before the second pass reads their state.
        If firstPassList.Count > 0 Then
            ReportViewer1.LocalReport.SetParameters(firstPassList)
        End If

        ' ----- SECOND PASS: fill parameters still missing a valid value -----
        Dim paramInfos As ReportParameterInfoCollection = ReportViewer1.LocalReport.GetParameters()
        ' Second pass: each round sets one parameter that still lacks a valid value and then
        ' rereads the parameter info, because a value can open up the valid values of dependent
        ' ones. It stops when a round sets nothing or after 30 rounds.
        Dim passCount As Integer = 0
        Dim madeProgress As Boolean

        Do
            passCount += 1
            madeProgress = False

            For Each pi As ReportParameterInfo In paramInfos
                If pi.State = ParameterState.MissingValidValue Then

                    Dim valueToSet As String = Nothing

                    ' The first valid value wins, for example the first station listed once a
                    ' region is chosen; only when the viewer offers no valid values is the RDL
                    ' default tried.
                    If pi.ValidValues IsNot Nothing AndAlso pi.ValidValues.Count > 0 Then
                        valueToSet = pi.ValidValues(0).Value
                    ElseIf dsRefMap.ContainsKey(pi.Name) Then

                        Dim reportParamNode As XElement = dsRefMap(pi.Name)

                        Dim rawDefault As String = reportParamNode.
                            Descendants(ns + "DefaultValue").
                            Descendants(ns + "Values").
                            Descendants(ns + "Value").
                            FirstOrDefault()?.Value

                        valueToSet = ResolveRdlDefaultValue(rawDefault)
                    End If

                    If valueToSet IsNot Nothing Then
                        Dim newParam As New ReportParameter(pi.Name, valueToSet)
                        ReportViewer1.LocalReport.SetParameters(newParam)
                        ' The state of every parameter is reread after one change, and the scan
                        ' restarts so it never walks the stale collection.
                        paramInfos = ReportViewer1.LocalReport.GetParameters()
                        madeProgress = True
                        Exit For
                    End If
                End If
            Next

        Loop While madeProgress AndAlso passCount < 30

        ' ----- Mirror resolved values back into ReportInfo.ReportParameters -----
        For Each pi As ReportParameterInfo In paramInfos
            ' Copies the first resolved value back into ReportInfo so the parameter dialog opens
            ' with it; any further values of a multi-value parameter are not kept.
            If pi.Values IsNot Nothing AndAlso pi.Values.Count > 0 Then
                Dim localParam = ReportInfo.ReportParameters.FirstOrDefault(
                    Function(x) x.Name = pi.Name)
                If localParam IsNot Nothing Then
                    localParam.Value = pi.Values(0)
                End If
            End If
        Next
    End Sub

    ' Parses simple VB=... defaults from RDL and turns them into actual strings
    Private Function ResolveRdlDefaultValue(defaultExpr As String) As String
        ' Nothing stays Nothing so callers can tell "no default" apart from an empty default.
        If defaultExpr Is Nothing Then
            Return Nothing
        End If

        Dim expr As String = defaultExpr.Trim()

        If expr = "" Then
            Return ""
        End If

        ' Text without a leading "=" is a literal default and is returned trimmed.
        If Not expr.StartsWith("=") Then
            Return expr
        End If

        ' Spaces are removed and letters upper-cased, so "= Today( )" and "=today()" both match
        ' "=TODAY()".
        Dim key As String = expr.Replace(" ", "").ToUpperInvariant()

        If key = "=DATESERIAL(YEAR(NOW),MONTH(NOW)-1,1)" Then
            ' First day of the previous month; in January, month 0 makes DateSerial roll back to
            ' December 1 of the prior year.
            Return DateSerial(Now.Year, Now.Month - 1, 1).ToString("yyyy-MM-dd")
        ElseIf key = "=DATESERIAL(YEAR(NOW),MONTH(NOW),0)" Then
            ' Day 0 gives the last day of the previous month.
            Return DateSerial(Now.Year, Now.Month, 0).ToString("yyyy-MM-dd")
        ElseIf key = "=TODAY()" OrElse key = "=NOW()" Then
            ' "=NOW()" also gives the date only, with no time part.
            Return Today.ToString("yyyy-MM-dd")
        End If

        ' Any other expression is not evaluated; Nothing makes callers leave the parameter unset.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns False when the user cancels or an error occurs, and RefreshLocalReport then loads no
    ''' data.
    ''' </summary>
    Private Function GetParameters() As Boolean
        Try
            ' With no parameters there is nothing to resolve or prompt for.
            If ReportInfo.ReportParameters.Count = 0 Then
                Return True
            End If

            InitializeDefaultsForPrompt()

            Dim formParameters As New frmParameters(Project, ReportInfo)

            ' The dialog opens only when at least one parameter is visible; hidden-only reports
            ' use the resolved defaults directly.
            If ReportInfo.NumVisibleReportParameters > 0 Then
                If formParameters.ShowDialog(Me) = DialogResult.Cancel Then
                    Return False
                End If
            End If

            ' Each parameter is pushed to the viewer one at a time with the value confirmed in the
            ' dialog; hidden ones are sent as not visible.
            For Each parm As RdlViewer.ReportParmInfo In ReportInfo.ReportParameters
                Dim reportParameter As New ReportParameter(parm.Name, parm.Value, Not parm.Hidden)
                ReportViewer1.LocalReport.SetParameters(reportParameter)
            Next

            Return True

        Catch ex As Exception
            ' The inner exception text is passed along, since report processing errors often carry
            ' the real cause there.
            Call frmError.ErrorMsg(If(ex.InnerException IsNot Nothing, ex.InnerException.ToString(), ""), ex, Nothing)
            Return False
        End Try
    End Function

    Private Sub lblDescription_Click(sender As Object, e As EventArgs) Handles lblDescription.Click

        lblDescription.Visible = False

    End Sub

    ''' <summary>
    ''' Marking the error handled stops the viewer from showing its own error text; failures are
    ''' reported through the Try blocks instead.
    ''' </summary>
    Private Sub ReportViewer1_ReportError(sender As Object, e As Microsoft.Reporting.WinForms.ReportErrorEventArgs) Handles ReportViewer1.ReportError

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Hides the description before running the report so the viewer below can be seen.
    ''' </summary>
    Private Async Sub btnReselect_Click(sender As Object, e As EventArgs) Handles btnReselect.Click
        Try

            lblDescription.Visible = False

            Await RefreshLocalReport()

        Catch ex As Exception
            Call frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Three start cases are handled in order: a given report found in the list is selected, a
    ''' standalone window waits for a choice, and any other window runs the given report at once.
    ''' </summary>
    Private Async Sub frmReporting_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try

            Dim ReportViewer As Microsoft.Reporting.WinForms.ReportViewer = ReportViewer1

            ' Setting Text picks the matching list item, which raises SelectedIndexChanged and
            ' shows the description without running the report.
            If cboReports IsNot Nothing AndAlso cboReports.Items.Contains(Path.GetFileNameWithoutExtension(_ReportName)) AndAlso
                My.Computer.FileSystem.FileExists(Path.Combine(ReportDir, _ReportName)) Then      'quicktag was passed in and report is available in the filebased reports folder

                cboReports.Text = Path.GetFileNameWithoutExtension(_ReportName)

            ElseIf _IsStandAlone Then
                ' Clearing the name skips the refresh below and makes a run without a choice show
                ' the selection warning.
                _ReportName = ""

            Else
                ' Without the toolbar the given report name is run directly.
                Await RefreshLocalReport()

            End If

            If _ReportName <> "" Then ReportViewer.RefreshReport()

            ReportViewer = Nothing

        Catch ex As Exception
            ' A hint about the Extended Select preference is added only when it is off; the form
            ' then closes.
            Call frmError.ErrorMsg("An error occurred when displaying this Report Builder report." & IIf(Project.SelectExtended = False, " Some advanced reports may expect to find extended fields in your query results, however the Extended Select preference is not activated. Modify your project preferences and try again.", ""), ex, Nothing)
            Me.Close()
        Finally
            Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Only the two validation failures return False; the callers here await it without reading the
    ''' result.
    ''' </summary>
    Private Async Function RefreshLocalReport() As Task(Of Boolean)
        Try

            ' The name check comes first, so a missing choice gets its own message rather than a
            ' file-not-found message.
            If String.IsNullOrEmpty(_ReportName) Then
                Call modCommon.WarningMsg("You must select a report from the drop-down list before you can run it.", "", Nothing, False, "WRDB Warning")
                Return False
            ElseIf Not (My.Computer.FileSystem.FileExists(Path.Combine(ReportDir, _ReportName))) Then
                Call modCommon.WarningMsg(String.Format("Unable to find specified report:\n\n{0}", Path.Combine(ReportDir, _ReportName).Replace("\", "\\")).ToFmt(), "", Nothing, False, "WRDB Warning")
                Return False
            End If

            ' The list is disabled during the run so that a new selection cannot change
            ' _ReportName while data loads are awaited.
            If cboReports IsNot Nothing Then cboReports.Enabled = False

            ' A new path, or no ReportInfo yet, rebuilds it; otherwise the same object and its
            ' earlier parameter values are reused.
            If ReportInfo Is Nothing OrElse Path.Combine(ReportDir, _ReportName) <> LastReport Then
                ReportInfo = New RdlViewer.clsReportInfo(Path.Combine(ReportDir, _ReportName))
                ReportInfo.Initialize()
                LastReport = Path.Combine(ReportDir, _ReportName)
            End If

            Dim doc = XDocument.Load(Path.Combine(ReportDir, _ReportName))
            Dim ns As XNamespace = doc.Root.GetDefaultNamespace()

            Dim dataSrcMap As Dictionary(Of String, String) =
                doc.Descendants(ns + "DataSource").
                ToDictionary(
                    Function(ds) ds.Attribute("Name").Value,
                    Function(ds) ds.Descendants(ns + "ConnectString").FirstOrDefault()?.Value
                )

            With ReportViewer1
                'must compile report before prompting for parameters since we need parameter info which is embedded in rdl file. otherwise, parameter info is stored in a psuedo rdlc file which we don't create.

                .Reset()
                ' Reset drops the previous report definition and data before switching to local
                ' processing.
                .ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
                With .LocalReport
                    ' The path must be set before GetParameters, because
                    ' InitializeDefaultsForPrompt reads the RDL from this path.
                    .ReportPath = Path.Combine(ReportDir, _ReportName)

                    If GetParameters() Then     'prompt user for parameters.  if cancel was clicked, no data is loaded.
                        ' Sources added while resolving parameter defaults are replaced by the loaders below.
                        .DataSources.Clear()
                        ' Every data source named in the report is loaded with the current
                        ' parameter values: two names have their own async loaders and all others
                        ' go through ReportInfo.GetData.
                        For Each dsName As String In .GetDataSourceNames
                            Dim Results As DataTable = Nothing
                            Select Case dsName
                                Case "Metricos"
                                    Results = Await clsReportMetricos.GetData(Me.Project, .GetParameters)

                                Case "Metricos_2020"
                                    Results = Await clsReportMetricos_2020.GetData(Me.Project, .GetParameters)

                                Case Else
                                    Results = ReportInfo.GetData(dsName, .GetParameters, Project)

                            End Select

                            ' A data source that returns Nothing is not added.
                            If Results IsNot Nothing Then
                                .DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource(dsName, Results))

                            End If
                        Next
                    End If

                End With

                ' Rendering runs even after a cancelled prompt, in which case no data sources were
                ' added.
                .RefreshReport()

            End With

        Catch ex As Exception
            Call frmError.ErrorMsg("", ex, Nothing)
        Finally
            ' Runs on every path, including after errors, so the report list is never left
            ' disabled.
            If cboReports IsNot Nothing Then cboReports.Enabled = True
        End Try
        Return True
    End Function

End Class
