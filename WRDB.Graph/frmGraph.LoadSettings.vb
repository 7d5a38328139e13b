' Reads a .graph settings file in INI form and rebuilds the graph form from it: layouts, the
' apply-to-all flag, data tables, and graph tabs with their series, axes and drawn objects.
' LoadSettings takes one of two paths. A format-only path copies graph formatting and default
' series formats onto the selected tab. A full path closes every graph tab and open table, reopens
' the tables, then recreates one tab per saved graph and attaches each saved series to its
' matching table. Tables must load first, because series find their table through a map from the
' saved table key to the loaded project and name, and calibration tables are rebound by index into
' OpenTables. The method shares form state such as OpenTables, Layouts, the tab control,
' LoadingSettings, _IsLoadCancelled and _IsModified, and returns True only when the whole file was
' read.
Option Explicit On

Imports System.Globalization
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmGraph
    Inherits Form

#Region "Main Menu"
#Region "File"
    ''' <summary>
    ''' FileName is used to open the file when ini is Nothing, and in the progress text; a caller
    ''' that already holds a clsIniFile can pass it in. FormatOnly restyles the selected tab without
    ''' touching tables. NewFromTemplate makes the user confirm or relocate each table, and with
    ''' zero saved tables it falls back to the format-only path. Declining the table check returns
    ''' False at once. Cancellation and errors leave the Try, pass through the tab check after it,
    ''' and return False.
    ''' </summary>
    Public Async Function LoadSettings(FileName As String, Optional FormatOnly As Boolean = False, Optional NewFromTemplate As Boolean = False, Optional ini As clsIniFile = Nothing) As Task(Of Boolean)
        Dim strSection As String
        ' The token from this source is handed to every GetData call and checked inside the
        ' calculated-point and graph-object loops. A cancel request there raises an
        ' OperationCanceledException, which the Catch below reports. The source is disposed when
        ' the Using block ends, after the closing tab check.
        Using loadCancel As New CancellationTokenSourceEx(Cancellation)
            Try
                ' _IsLoadCancelled is only read after progress updates while tables and tabs load.
                ' Clearing it here keeps a cancel left over from an earlier load from stopping
                ' this one.
                _IsLoadCancelled = False
                ' The status bar shows an arrow cursor while loading; the Finally block restores
                ' the default cursor on every exit.
                Me.statusMain.Cursor = Cursors.Arrow
                If FormatOnly = False Then WriteProgress($"Loading from {FileName}...")
                If ini Is Nothing Then
                    ' An ini passed in is used as it is; otherwise the file is opened here.
                    ini = New clsIniFile(FileName, True)
                End If
                ' Files marked InvariantFormat store numbers and dates in invariant-culture text,
                ' with ';' between calculated points, and are parsed with
                ' CultureInfo.InvariantCulture. Files without the key default to False and go
                ' through Val, CDbl or Date.TryParse in the current culture.
                Dim IsInvariantSettings As Boolean = CBool(ini.GetKeyText("General", "InvariantFormat", CStr(False)))
                If FormatOnly = False Then
                    'Application Settings
                    Creator = ini.GetKeyText("General", "Creator", "WRDB.GRAPH")
                    ActiveGraphTab.ProfileXPlot = CType(ini.GetKeyText("General", "ProfileXPlot", CStr(IIf(Creator = "EPDRIV1", clsGraphTab.enumProfileXPlot.RiverMile, clsGraphTab.enumProfileXPlot.Distance))), clsGraphTab.enumProfileXPlot)

                    'Layout settings
                    ActiveLayoutName = ini.GetKeyText("Layouts", "ActiveLayoutName", "Default")
                    ' NumLayouts defaults to 0, so a file without a Layouts section adds nothing.
                    ' Each layout comes from section Layout0, Layout1 and so on. Every key falls
                    ' back to the value the new clsLayout already holds, so a missing key keeps
                    ' the constructor default instead of becoming zero.
                    For i As Integer = 0 To CInt(ini.GetKeyText("Layouts", "NumLayouts", CStr(0))) - 1
                        strSection = "Layout" & CStr(i)
                        Dim strLayName As String = ini.GetKeyText(strSection, "Name", "")
                        Dim lay As New clsLayout(strLayName)
                        With lay
                            .NumRows = CInt(ini.GetKeyText(strSection, "NumRows", CStr(.NumRows)))
                            .NumCols = CInt(ini.GetKeyText(strSection, "NumCols", CStr(.NumCols)))
                            .AutoAssign = CBool(ini.GetKeyText(strSection, "AutoAssign", CStr(.AutoAssign)))
                            .Landscape = CBool(ini.GetKeyText(strSection, "Landscape", CStr(.Landscape)))
                            .Margins.Left = CInt(ini.GetKeyText(strSection, "Margin_Left", CStr(.Margins.Left)))
                            .Margins.Right = CInt(ini.GetKeyText(strSection, "Margin_Right", CStr(.Margins.Right)))
                            .Margins.Top = CInt(ini.GetKeyText(strSection, "Margin_Top", CStr(.Margins.Top)))
                            .Margins.Bottom = CInt(ini.GetKeyText(strSection, "Margin_Bottom", CStr(.Margins.Bottom)))
                            .RowColMargin = CDbl(ini.GetKeyText(strSection, "Margin_RowCol", CStr(.RowColMargin)))
                            .DrawBorders = CBool(ini.GetKeyText(strSection, "DrawBorders", CStr(.DrawBorders)))
                            ' NumPages defaults to 1. PageContents is cleared before it is
                            ' rebuilt, so the page count comes only from the file.
                            Dim iNumPages As Integer = CInt(ini.GetKeyText(strSection, "NumPages", CStr(1)))
                            .PageContents.Clear()
                            For p As Integer = 0 To iNumPages - 1
                                .PageContents.Add(New clsPaneContents)
                                ' Each page holds a grid of pane assignments indexed (column,
                                ' row), with columns 0 to 1 and rows 0 to 2. For page 1, column 0,
                                ' row 2 the key is Page1_Pane_C0R2. A missing key leaves the pane
                                ' as the text None.
                                For r As Integer = 0 To 2
                                    For c As Integer = 0 To 1
                                        .PageContents(p)(c, r) = ini.GetKeyText(strSection, $"Page{p}_Pane_C{c}R{r}", "None")
                                    Next
                                Next
                            Next
                        End With
                        ' Layouts is keyed by name, so a saved layout replaces one already held
                        ' under the same name instead of raising a duplicate-key error. If two
                        ' sections share a name, the later section wins.
                        If Layouts.ContainsKey(strLayName) Then
                            Layouts(strLayName) = lay
                        Else
                            Layouts.Add(strLayName, lay)
                        End If
                    Next
                End If
                ' sMappedTable maps each saved table key (the table name, or project, tab and
                ' table name) to the loaded table's project, tab and name. Series use it to find
                ' their table after a rename or relocation. At the end, any entry whose key
                ' differs from its value marks the settings as modified. It is declared above the
                ' LoadTables label, so a retry keeps earlier entries and overwrites those it meets
                ' again.
                Dim sMappedTable As New Dictionary(Of String, String)
                ' ApplyToAll is read on both paths, and its default is the current value, so a
                ' file without the key leaves the setting and the menu check as they were.
                ApplyToAllTabs = CBool(ini.GetKeyText("Graphs", "ApplyToAll", CStr(ApplyToAllTabs)))
                Me.mnuTabGraphApplyAll.Checked = ApplyToAllTabs

                'Tables
                Dim PrevWorkspace As String = ini.GetKeyText("Tables", "WorkspacePath", Data.modSettings.ApplicationSettings.WorkspacePath)
                PrevWorkspace = ini.GetKeyText("Tables", "AppDataPath", PrevWorkspace)
                If String.Equals(PrevWorkspace, Data.modSettings.ApplicationSettings.WorkspacePath, StringComparison.InvariantCultureIgnoreCase) = False Then
                    frmInfoMsg.ShowInfoMsg("Warning", "The Workspace (configuration) directory in use when this .graph file was created is different than the current one as specified in the main WRDB application. As a result, you may see warning messages about projects or tables missing. To correct this situation, reset the Workspace directory in WRDB and restart the Graph application.")
                End If
                ' NumTables decides the path. Format-only loads, and templates that carry no
                ' tables, only restyle the currently selected tab. Everything else goes to the
                ' full rebuild under LoadTables.
                Dim NumTables As Integer = CInt(ini.GetKeyText("Tables", "NumTables", CStr(0)))
                If FormatOnly Or (NewFromTemplate And NumTables = 0) Then
                    Dim NumGraphs As Integer = CInt(ini.GetKeyText("Graphs", "NumGraphs", CStr(0)))
                    ' Every saved graph section is applied to the same selected tab. When the file
                    ' holds several graphs, each pass overwrites the one before, and the last
                    ' section's formatting is what remains.
                    For iGraphNum As Integer = 0 To NumGraphs - 1
                        With Me.TabGraph
                            With Me.ActiveGraphTab(Me.TabGraph.SelectedIndex)
                                strSection = "Graph" & CStr(iGraphNum)
                                .Zed.IsShowPointValues = CBool(ini.GetKeyText(strSection, "ShowPointValues", CStr(True)))
                                .ProfileXPlot = CType(ini.GetKeyText(strSection, "ProfileXPlot", CStr(1)), clsGraphTab.enumProfileXPlot)
                                .Reset()
                                .ZoomExtents(Nothing, Nothing)
                                EnableMenus()
                                EnableGraphMenus()
                                ' ProfileXPlot is assigned both before and after Reset and
                                ' ZoomExtents. Whatever those calls do to it, the file's value is
                                ' what stays on the tab.
                                .ProfileXPlot = CType(ini.GetKeyText(strSection, "ProfileXPlot", CStr(1)), clsGraphTab.enumProfileXPlot)
                                ' TimeStep defaults to 60 when the key is absent. The Finally
                                ' block passes the active tab's TimeStep to SetAnimationTimeStep.
                                .AnimationInfo.TimeStep = CInt(ini.GetKeyText(strSection, "TimeStep", CStr(60)))
                                With .GraphOptions
                                    .GraphTitle = ini.GetKeyText(strSection, "Title", "")
                                    .AutoGraphTitle = CBool(ini.GetKeyText(strSection, "AutoTitle", CStr(True)))
                                    Call LoadFont(.TitleFont, ini, strSection, "Title", False)
                                    .UseFontScaleFactor = CBool(ini.GetKeyText(strSection, "UseFontScaleFactor", CStr(True)))
                                    .LegendPos = CType(ini.GetKeyText(strSection, "LegendPosition", CStr(10)), ZedGraph.LegendPos)
                                    .LegendVisible = CBool(ini.GetKeyText(strSection, "LegendVisible", CStr(True)))
                                    .LegendReversed = CBool(ini.GetKeyText(strSection, "LegendReversed", CStr(False)))
                                    .LegendBorder = CBool(ini.GetKeyText(strSection, "LegendBorder", CStr(True)))
                                    Call LoadFont(.LegendFont, ini, strSection, "Legend", False)
                                    .NoteText = ini.GetKeyText(strSection, "Notes", "")
                                    .NoteVisible = CBool(ini.GetKeyText(strSection, "NoteVisible", CStr(True)))
                                    .NotePosition = CType(ini.GetKeyText(strSection, "NotePosition", CStr(2)), enumNotePosition)
                                    .NoteAlignment = CType(ini.GetKeyText(strSection, "NoteAlignment", CStr(1)), enumNoteAlignment)
                                    .NoteBorder = CBool(ini.GetKeyText(strSection, "NoteBorder", CStr(True)))
                                    Call LoadFont(.NoteFont, ini, strSection, "Note", False)
                                    ' Colors are stored by name and read with Color.FromName; the
                                    ' default is the name of SystemColors.Info.
                                    .FillColor = Color.FromName(ini.GetKeyText(strSection, "BackgroundColor", SystemColors.Info.Name))
                                    .ZoomOption = CType(ini.GetKeyText(strSection, "ZoomOption", CStr(4)), enumZoomOptions)
                                    .ScrollBars = CBool(ini.GetKeyText(strSection, "ScrollBars", CStr(False)))
                                    .ShowPoints = CBool(ini.GetKeyText(strSection, "ShowPoints", CStr(True)))
                                    .LineType = CType(ini.GetKeyText(strSection, "LineType", CStr(-2)), clsGraphOptions.enumLineType)
                                    .LineWidth = CSng(ini.GetKeyText(strSection, "LineWidth", CStr(1)))
                                    .SymbolSize = CSng(ini.GetKeyText(strSection, "SymbolSize", CStr(4)))
                                    .SymbolFill = CBool(ini.GetKeyText(strSection, "SymbolFill", CStr(True)))
                                    ' DefaultSeriesFormats is rebuilt from the file's series
                                    ' sections. These series are format templates only: they are
                                    ' created against the selected tab's graph control but are
                                    ' added to the options list, not to the tab's Series.
                                    .DefaultSeriesFormats.Clear()
                                    Dim NumGraphSeries As Integer = CInt(ini.GetKeyText(strSection, "NumSeries", CStr(0)))
                                    Dim MaxGraphSeriesNum As Integer = NumGraphSeries - 1
                                    Dim GraphSeriesNum As Integer = 0
                                    ' Indexes run from 0 to NumSeries - 1, and a missing section
                                    ' is skipped. The template list holds only the sections that
                                    ' exist, so with Series0, Series1 and Series3 present, the
                                    ' Series3 format ends up at position 2.
                                    Do Until GraphSeriesNum > MaxGraphSeriesNum
                                        strSection = "Graph" & CStr(iGraphNum) & "-Series" & CStr(GraphSeriesNum)
                                        If ini.GetSectionNames.Contains(strSection) Then
                                            Dim ser As New clsSeriesTimeSeries(Me.ActiveGraphTab(Me.TabGraph.SelectedIndex).Zed)
                                            With ser
                                                ' Properties are assigned while SuspendGetData is
                                                ' True, then the flag is cleared and GetData runs
                                                ' once. Every series load below uses the same
                                                ' pattern.
                                                .SuspendGetData = True
                                                .SmoothCurve = CBool(ini.GetKeyText(strSection, "SmoothCurve", CStr(False)))
                                                ' A missing LineColor keeps the new series' own
                                                ' color. Missing symbol border and fill colors
                                                ' default to that line color, read after it is set,
                                                ' so a section with only LineColor gives a symbol of
                                                ' one color.
                                                .LineColor = Color.FromName(ini.GetKeyText(strSection, "LineColor", .LineColor.Name))
                                                .LineType = CType(ini.GetKeyText(strSection, "LineType", CStr(0)), clsSeries.enumLineType)
                                                .LineWidth = CSng(ini.GetKeyText(strSection, "LineWidth", CStr(1)))
                                                .SymbolFill = CBool(ini.GetKeyText(strSection, "SymbolFill", CStr(False)))
                                                .SymbolType = CType(ini.GetKeyText(strSection, "SymbolType", CStr(.SymbolType)), clsSeries.enumSymbolType)
                                                .SymbolBorderColor = Color.FromName(ini.GetKeyText(strSection, "SymbolBorderColor", .LineColor.Name))
                                                .SymbolFillColor = Color.FromName(ini.GetKeyText(strSection, "SymbolFillColor", .LineColor.Name))
                                                Dim dSymbolSize As Single = CSng(ini.GetKeyText(strSection, "SymbolSize", CStr(6)))
                                                ' Box-and-whisker symbol sizes above 10 are divided
                                                ' by 10 and rounded, so 60 becomes 6. Math.Round
                                                ' rounds halves to even, so both 25 and 15 give 2.
                                                ' Sizes of 10 or less, and every other symbol type,
                                                ' are kept as read, with a default of 6.
                                                If .SymbolType = clsSeries.enumSymbolType.Box_Whisker Or .SymbolType = clsSeries.enumSymbolType.BW_Outliers Then
                                                    If dSymbolSize > 10 Then
                                                        .SymbolSize = CSng(Math.Round(dSymbolSize / 10))
                                                    Else
                                                        .SymbolSize = dSymbolSize
                                                    End If
                                                Else
                                                    .SymbolSize = dSymbolSize
                                                End If
                                                .SuspendGetData = False
                                                Await .GetData(loadCancel.Token)
                                            End With
                                            .DefaultSeriesFormats.Add(ser)
                                        End If
                                        GraphSeriesNum += 1
                                    Loop
                                End With

                                'Apply the default formats to the existing series
                                With ActiveGraphTab()
                                    If .GraphType = enumGraphType.TimeSeries Then
                                        For i As Integer = 0 To Math.Min(.Series.Count, .GraphOptions.DefaultSeriesFormats.Count) - 1
                                            Dim ser As clsSeriesTimeSeries = CType(.GraphOptions.DefaultSeriesFormats.Item(i), clsSeriesTimeSeries)
                                            With .Series.Item(i)
                                                .SuspendGetData = True
                                                .SmoothCurve = ser.SmoothCurve
                                                .LineColor = ser.LineColor
                                                .LineType = ser.LineType
                                                .LineWidth = ser.LineWidth
                                                .SymbolFill = ser.SymbolFill
                                                .SymbolType = ser.SymbolType
                                                ' Box-and-whisker series keep their current symbol
                                                ' size; every other symbol type takes the template's
                                                ' size.
                                                If Not (.SymbolType = clsSeries.enumSymbolType.Box_Whisker Or
                                                    .SymbolType = clsSeries.enumSymbolType.BW_Outliers) Then .SymbolSize = ser.SymbolSize

                                                .SymbolBorderColor = ser.SymbolBorderColor
                                                .SymbolFillColor = ser.SymbolFillColor
                                                .SuspendGetData = False
                                                ' Each restyled series fetches its data once, after
                                                ' all of its properties are set.
                                                Await .GetData(loadCancel.Token)
                                            End With
                                        Next
                                    End If
                                End With

                                'Add axes
                                For i As Integer = 1 To 2
                                    Dim a As New clsAxis(.Zed, Choose(i, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), 0, ActiveGraphTab.GraphOptions.FontScaleFactor)
                                    LoadAxis(a, ini, $"Graph{iGraphNum}-XAxis{i}", True, True, IsInvariantSettings)
                                    For j As Integer = 0 To 4
                                        a = New clsAxis(.Zed, Choose(i, clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), j, ActiveGraphTab.GraphOptions.FontScaleFactor)
                                        LoadAxis(a, ini, $"Graph{iGraphNum}-YAxis{i}_{j}", True, True, IsInvariantSettings)
                                    Next
                                Next
                                EnableMenus()
                                EnableGraphMenus()

                                ' Profile, probability and flow-duration tabs have their scales
                                ' recomputed after the axes load. The DPI adjustment, AxisChange
                                ' and Refresh then redraw the graph.
                                Select Case .GraphType
                                    Case enumGraphType.Profile, enumGraphType.Probability, enumGraphType.FlowDuration
                                        Await .ResetProfileScales()
                                End Select
                                modHighDpiHelper.AdjustZedGraphDpiScale(.Zed)
                                .Zed.AxisChange()
                                .Zed.Refresh()
                            End With
                        End With
                    Next
                Else
' LoadTables is also the jump target when the user chooses to browse for missing tables. The retry
' runs with NewFromTemplate set, so the verification dialog opens. Everything below, including the
' per-table arrays and MissingTables, is declared and read again from the file.
LoadTables:
                    ' LoadingSettings stays True until the Finally block clears it.
                    LoadingSettings = True
                    'close any existing tables
                    'and free temp graph files
                    For j As Integer = Me.TabGraph.TabCount - 2 To 0 Step -1
                        ActiveGraphTab(j).Dispose()
                        Me.TabGraph.TabPages.RemoveAt(j)
                    Next
                    For j As Integer = 0 To OpenTables.Count - 1
                        With OpenTables(j)
                        End With
                    Next
                    ' OpenTables is emptied so the new tables take indexes 0 to NumTables - 1 in
                    ' file order, which the calibration binding below relies on.
                    OpenTables.Clear()
                    GC.Collect()

                    Dim MissingTables As String = ""
                    ' These parallel arrays hold one entry per Table section, indexed like the
                    ' sections. With NumTables = 0 each is declared with upper bound -1, which
                    ' gives empty arrays, and the table loops below do nothing.
                    Dim TableType(NumTables - 1) As clsTable.enumTableType
                    Dim TableRelPath(NumTables - 1) As String
                    Dim DataSource(NumTables - 1) As String
                    Dim TableDBType(NumTables - 1) As String
                    Dim TableDBName(NumTables - 1) As String
                    Dim TableName(NumTables - 1) As String
                    Dim TableFile(NumTables - 1) As String
                    Dim TableSQL(NumTables - 1) As String
                    Dim TableResSum(NumTables - 1) As Double
                    Dim TableProject(NumTables - 1) As String
                    Dim TableKey(NumTables - 1) As String   'Connects a modified table name with its original path or table name
                    Dim TableCal(NumTables - 1) As clsCalibration  'Corresponding calibration tables
                    ' Column 0 holds the index of the calibration's measured table and column 1
                    ' the index of its simulated table. An entry stays 0 when no name matches.
                    Dim TableCalBinding(NumTables - 1, 1) As Integer   'Links annotated data tables with their overlay tables
                    Dim IsOldProjFile As Boolean = False
                    For i As Integer = 0 To NumTables - 1
                        strSection = "Table" & CStr(i)
                        TableType(i) = CType(ini.GetKeyText(strSection, "TableType", CStr(2)), clsTable.enumTableType)
                        TableRelPath(i) = ini.GetKeyText(strSection, "RelativePath", "")
                        ' DataSource falls back to RelativePath when its key is absent.
                        DataSource(i) = ini.GetKeyText(strSection, "DataSource", TableRelPath(i))
                        TableDBType(i) = ini.GetKeyText(strSection, "DatabaseType")
                        TableDBName(i) = ini.GetKeyText(strSection, "DatabaseName")
                        TableName(i) = ini.GetKeyText(strSection, "TableName")
                        TableFile(i) = ini.GetKeyText(strSection, "TableFile")
                        TableSQL(i) = ini.GetKeyText(strSection, "SqlString")
                        If IsInvariantSettings Then
                            ' Invariant files parse the checksum with InvariantCulture. Other
                            ' files use Val, which reads only leading digits with a period as the
                            ' decimal point, so '12,5' gives 12.
                            TableResSum(i) = Double.Parse(ini.GetKeyText(strSection, "ResultCheckSum", CStr(0)), System.Globalization.CultureInfo.InvariantCulture)
                        Else
                            TableResSum(i) = Val(ini.GetKeyText(strSection, "ResultCheckSum", CStr(0)))
                        End If
                        TableProject(i) = ini.GetKeyText(strSection, "ProjectName", "")
                        TableCal(i) = New clsCalibration("")
                        ' Tables saved without a project name are keyed by table name alone, e.g.
                        ' Stations. Others are keyed by project, tab and name, e.g. Proj1, a tab,
                        ' then Stations. A single table without a project marks the whole file as
                        ' old, and then every series below looks up its table by table name alone.
                        If TableProject(i) = "" Then
                            TableKey(i) = TableName(i)
                            IsOldProjFile = True
                        Else
                            TableKey(i) = TableProject(i) & vbTab & TableName(i)
                        End If
                    Next
                    'Load calibration tables
                    For i As Integer = 0 To NumTables - 1
                        If TableType(i) = clsTable.enumTableType.Calibration Then
                            strSection = "Table" & CStr(i)
                            Await TableCal(i).LoadSettingsAsync(ini, strSection)
                            'figure out which tables go together via the names stored in the _graph file
                            For j As Integer = 0 To NumTables - 1
                                If TableCal(i).tblMeasured Is Nothing = False Then
                                    If TableCal(i).tblMeasured.TableName.ToString = TableName(j) Then TableCalBinding(i, 0) = j
                                End If
                                If TableCal(i).tblSimulated Is Nothing = False Then
                                    If TableCal(i).tblSimulated.TableName.ToString = TableName(j) Then TableCalBinding(i, 1) = j
                                End If
                            Next
                        End If
                    Next


                    'When loading from a template, let the user verify or relocate the tables
                    If NewFromTemplate And NumTables > 0 Then
                        With New frmVerifyTables
                            Dim dgTableEd As New DGVEditor(.dgTables,
                                    Nothing, Nothing, Nothing,
                                    DGVEditor.enumReportScaling.NA, Nothing)

                            ' Ten columns. Columns 0 to 5 hold the saved type, path, data source,
                            ' table name, file and project, and are hidden. Columns 6 and 7 show
                            ' the location and table name, column 8 is a read-only Found check
                            ' box, and column 9 is the Browse link.
                            dgTableEd.SetHeadings("Table Type~" &
                                                  "Rel Path~" &
                                                  "DataSource~" &
                                                  "Table Name~" &
                                                  "Table File~" &
                                                  "Proj Name~" &
                                                  "Directory or Database Name~" &
                                                  "Table Name~" &
                                                  "Found~" &
                                                  "Browse...", False, 0, False)
                            dgTableEd.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, 8, False)
                            dgTableEd.SetColumnFormat(DGVEditor.enumColumnTypes.Link, 9, False)
                            For i As Integer = 0 To 5 'table type, path,data source,file,proj,dir
                                .dgTables.Columns(i).Visible = False
                            Next
                            .dgTables.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                            .dgTables.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .dgTables.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                            .dgTables.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .dgTables.Columns(8).ValueType = GetType(Boolean)
                            .dgTables.Columns(8).ReadOnly = True
                            .dgTables.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                            .dgTables.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                            With .dgTables
                                For i As Integer = 0 To NumTables - 1
                                    If TableType(i) <> clsTable.enumTableType.Calibration Then
                                        .Rows.Add(TableType(i), TableRelPath(i), DataSource(i), TableName(i), TableFile(i), TableProject(i))
                                    End If
                                    ' Found shows whether the saved location still exists. For
                                    ' WRDB projects the project is opened and the table is looked
                                    ' up. Folders check the combined folder and file, database
                                    ' files and BMD types check the file, and WRDBData checks the
                                    ' directory. A BMD path is split into directory and file name
                                    ' for display.
                                    Select Case TableType(i)
                                        Case clsTable.enumTableType.WRDB6, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB4
                                            .Item(6, .RowCount - 1).Value = TableProject(i)
                                            .Item(7, .RowCount - 1).Value = TableName(i)
                                            Dim T As New clsTable
                                            T.CreateWRDBTable(TableProject(i), TableType(i))
                                            .Item(8, .RowCount - 1).Value = (T IsNot Nothing AndAlso T.WRDBProject IsNot Nothing AndAlso T.WRDBProject.DB.TableExists(TableName(i)))
                                        Case clsTable.enumTableType.Folder
                                            .Item(6, .RowCount - 1).Value = DataSource(i)
                                            .Item(7, .RowCount - 1).Value = TableFile(i)
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.FileExists(IO.Path.Combine(DataSource(i), TableFile(i)))
                                        Case clsTable.enumTableType.DatabaseFile
                                            .Item(6, .RowCount - 1).Value = DataSource(i)
                                            .Item(7, .RowCount - 1).Value = TableFile(i)
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.FileExists(DataSource(i))
                                        Case clsTable.enumTableType.WRDBData
                                            .Item(6, .RowCount - 1).Value = DataSource(i)
                                            .Item(7, .RowCount - 1).Value = "(All Files)"
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.DirectoryExists(DataSource(i))
                                        Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2
                                            .Item(6, .RowCount - 1).Value = IO.Path.GetDirectoryName(DataSource(i))
                                            .Item(7, .RowCount - 1).Value = IO.Path.GetFileName(DataSource(i))
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.FileExists(DataSource(i))
                                    End Select
                                Next
                            End With
                            WriteProgress()
                            ' On OK the hidden columns are read back in row order. iRow advances
                            ' only for non-calibration tables, matching the rows that were added.
                            ' SQL and checksum are reset to empty and 0 because the chosen table
                            ' may differ from the saved one.
                            If .ShowDialog(Me) = DialogResult.OK Then
                                With .dgTables
                                    Dim iRow As Integer = 0
                                    For i As Integer = 0 To NumTables - 1
                                        If TableType(i) <> clsTable.enumTableType.Calibration Then
                                            TableType(i) = CType(.Item(0, iRow).Value, clsTable.enumTableType)
                                            TableRelPath(i) = CStr(.Item(1, iRow).Value)
                                            DataSource(i) = CStr(.Item(2, iRow).Value)
                                            TableName(i) = CStr(.Item(3, iRow).Value)
                                            TableFile(i) = CStr(.Item(4, iRow).Value)
                                            TableProject(i) = CStr(.Item(5, iRow).Value)
                                            TableSQL(i) = ""
                                            TableResSum(i) = 0
                                            iRow += 1
                                        End If
                                    Next
                                End With
                            Else
                                ' Cancelling the check abandons the load. All tabs but the last
                                ' are removed, one blank graph tab is inserted at the front and
                                ' selected, the dialog is disposed and False is returned. The
                                ' Finally block still runs.
                                With Me.TabGraph
                                    For i As Integer = .TabCount - 2 To 0 Step -1
                                        .TabPages.RemoveAt(i)
                                    Next
                                    .TabPages.Insert(0, "")
                                    Await AddGraphTab(.TabPages(0), Nothing)
                                    .SelectedIndex = 0
                                End With
                                .Dispose()
                                Return False
                            End If
                            .Dispose()
                        End With
                    End If

                    ' Tables open in file order, and each one, valid or not, is added to
                    ' OpenTables, so its index equals its section number. A cancel seen at either
                    ' progress update leaves the Try through Exit Try. That skips the graph tabs
                    ' and Return True, so the method ends with False after the tab check.
                    For i As Integer = 0 To NumTables - 1
                        WriteProgress($"Loading table: {TableName(i)}", i, NumTables - 1, True)
                        If _IsLoadCancelled Then Exit Try

                        strSection = "Table" & CStr(i)
                        Dim NewTable As New clsTable(GroupFileName, ExpertMode)
                        With NewTable
                            WriteProgress($"Loading table: {TableName(i)}", i, NumTables - 1, True)
                            If _IsLoadCancelled Then Exit Try
                            Select Case TableType(i)
                                Case clsTable.enumTableType.WRDB6, clsTable.enumTableType.WRDB5

                                    ' For WRDB 6 and 5 projects the saved name, SQL and checksum
                                    ' are applied before temp data is created. A missing project
                                    ' is listed as 'Project: name'. TableName(i) then takes
                                    ' whatever name the table object ends up with, and that name
                                    ' is used when the table is finalised below.
                                    If .CreateWRDBTable(TableProject(i), TableType(i)) = False Then
                                        MissingTables &= "Project: " & TableProject(i) & "\n"
                                        NewTable.TableIsValid = False
                                    Else
                                        .TableName = TableName(i)
                                        .SqlString = TableSQL(i)
                                        .ResultCheckSum = TableResSum(i)
                                        ' A failure to create the temp data throws; the Catch
                                        ' reports it and the load returns False.
                                        If Await .CreateTempData() = False Then Throw New ApplicationException("Unable to query data in .graph file.")  'create temp graph file
                                        If .TableIsValid Then
                                            ' A missing table or view is only listed. The table
                                            ' stays valid and still joins OpenTables.
                                            If .WRDBProject.DB.TableViewExists(.TableName) = False Then
                                                MissingTables &= "Table: " & .TableName & "\n"
                                            End If
                                        End If
                                        TableName(i) = .TableName
                                    End If
                                Case clsTable.enumTableType.WRDB4
                                    If .CreateWRDBTable(TableProject(i), TableType(i)) = False Then
                                        MissingTables &= TableProject(i) & "\n"
                                        NewTable.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.BMD
                                    ' BMD, BMD2 and WRDBData tables open from the saved data
                                    ' source and relative path; on failure the folder is listed as
                                    ' missing.
                                    Dim FolderName As String = DataSource(i)
                                    If .CreateBMDTable(FolderName, TableRelPath(i)) = False Then
                                        MissingTables &= FolderName & "\n"
                                        NewTable.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.BMD2
                                    Dim FolderName As String = DataSource(i)
                                    If .CreateBMD2Table(FolderName, TableRelPath(i)) = False Then
                                        MissingTables &= FolderName & "\n"
                                        NewTable.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.WRDBData
                                    Dim FolderName As String = DataSource(i)
                                    If .CreateWRDBDataTable(FolderName, TableRelPath(i)) = False Then
                                        MissingTables &= FolderName & "\n"
                                        NewTable.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.DatabaseFile
                                    ' Database files and folder tables both go through
                                    ' CreateDatabaseFileTable. The missing entry joins data source
                                    ' and file name with nothing between them.
                                    If .CreateDatabaseFileTable(DataSource(i), TableFile(i), TableRelPath(i)) = False Then
                                        MissingTables &= DataSource(i) & TableFile(i) & "\n"
                                        NewTable.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.Folder
                                    If .CreateDatabaseFileTable(DataSource(i), TableFile(i), TableRelPath(i)) = False Then
                                        MissingTables &= DataSource(i) & TableFile(i) & "\n"
                                        NewTable.TableIsValid = False
                                    End If
                                ' Calibration tables reuse the clsCalibration objects already
                                ' loaded from their sections above.
                                Case clsTable.enumTableType.Calibration  'This has probably already happened
                                    If .CreateCalibrationTable(TableCal(i)) = False Then
                                        MissingTables &= TableCal(i).Name & "\n"
                                        NewTable.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.External
                                    ' Failures of external and server-database tables only mark
                                    ' the table invalid. They add nothing to MissingTables, so on
                                    ' their own they never bring up the browse prompt.
                                    If Await .CreateExternalTableAsync(DataSource(i), TableFile(i)) = False Then
                                        NewTable.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.Database
                                    ' The database type is stored by enum name. If TryParse cannot
                                    ' match the name, the table is marked invalid and the
                                    ' SQL_Server starting value is not used.
                                    Dim newEnum As clsDB.enumDBType = clsDB.enumDBType.SQL_Server
                                    If [Enum].TryParse(TableDBType(i), newEnum) Then
                                        If .CreateDatabaseTable(newEnum, DataSource(i),
                                                                TableDBName(i), TableName(i)) = False Then
                                            NewTable.TableIsValid = False
                                        End If
                                    Else
                                        NewTable.TableIsValid = False
                                    End If
                                Case Else
                                    ' An unknown table type throws; the Catch reports it and the
                                    ' load returns False.
                                    Throw New ApplicationException("Invalid TableType encountered: " & CStr(TableType(i)))
                            End Select
                            ' Valid tables get their final name, SQL and checksum, plus an entry
                            ' in sMappedTable under their saved key; a repeated key keeps the last
                            ' table. A converted table gets a bracketed name built from its file,
                            ' so TableFile C:\Data\flow.txt gives [flow#TXT].
                            If NewTable.TableIsValid Then
                                If NewTable.IsConvertedDB Then
                                    NewTable.TableName = "[" & IO.Path.GetFileNameWithoutExtension(NewTable.TableFile) & "#TXT]"
                                Else
                                    NewTable.TableName = TableName(i)
                                End If
                                NewTable.SqlString = TableSQL(i)
                                NewTable.ResultCheckSum = TableResSum(i)
                                If sMappedTable.ContainsKey(TableKey(i)) = False Then
                                    sMappedTable.Add(TableKey(i), NewTable.ProjectName & vbTab & NewTable.TableName)
                                Else
                                    sMappedTable(TableKey(i)) = NewTable.ProjectName & vbTab & NewTable.TableName
                                End If
                            End If
                        End With
                        OpenTables.Add(NewTable)
                    Next
                    'fill in calibration links
                    For i As Integer = 0 To NumTables - 1
                        ' The measured and simulated references of each calibration table are
                        ' replaced with the OpenTables entries at the indexes found earlier, so
                        ' they point at tables opened by this load. A reference that was Nothing
                        ' stays Nothing.
                        If i <= OpenTables.Count - 1 Then
                            If OpenTables(i).Calibration Is Nothing = False Then
                                With OpenTables(i).Calibration
                                    If .tblMeasured Is Nothing = False Then .tblMeasured = OpenTables(TableCalBinding(i, 0))
                                    If .tblSimulated Is Nothing = False Then .tblSimulated = OpenTables(TableCalBinding(i, 1))
                                End With
                            End If
                        End If
                    Next


                    WriteProgress()
                    ' Missing items were joined with the two characters \n. For display, '#'
                    ' becomes '.', each \n becomes a carriage return, and only then are the
                    ' remaining backslashes doubled: 'C:\data\n' becomes C:\\data followed by a
                    ' carriage return before WarningMsg sees it. OK restarts from LoadTables with
                    ' the table check turned on; Cancel goes on with the tables as loaded.
                    If MissingTables <> "" And MissingTables <> "" Then
                        If WarningMsg(String.Format("One or more data tables or WRDB Projects identified in the .Graph file could not be loaded:\n\n" &
                                        "{0}\n" &
                                       "Do you want to browse to select the missing data tables?\n\n" &
                                       "If you click 'Cancel', all series associated with the missing tables will be omitted.",
                                        MissingTables.Replace("#", ".").Replace("\n", vbCr).Replace("\", "\\")), "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                            NewFromTemplate = True
                            GoTo LoadTables
                        End If
                    End If

                    'Load graph tabs
                    Dim lNumGraphs As Integer = CInt(ini.GetKeyText("Graphs", "NumGraphs", CStr(1)))

                    For iGraphNum As Integer = 0 To lNumGraphs - 1
                        'Make sure we have enough tabs
                        With Me.TabGraph
                            ' A tab is created when iGraphNum is past the last graph tab, at index
                            ' TabCount - 2, because the final tab adds new ones. After the
                            ' clearing above only that final tab is left. With TabCount = 1, the
                            ' first graph is inserted at index 0 with the text Graph 0, then
                            ' selected and reset. The saved Name replaces that text just below,
                            ' with Graph 1 as the default.
                            If iGraphNum > .TabCount - 2 Then  'Last tab is for adding new tabs
                                LoadingSettings = True
                                .TabPages.Insert(.TabCount - 1, "Graph " & CStr(.TabCount - 1))
                                Await AddGraphTab(.TabPages(.TabCount - 2), Nothing)
                                .SelectedIndex = .TabCount - 2
                                .TabPages(.TabCount - 2).ImageIndex = 0
                                ResetAnimationLimits()
                                ActiveGraphTab.Reset()
                                ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                                SetTabTooltip()
                            End If

                            ' The tab just created was also selected, so the saved name is copied
                            ' both to this graph tab and to the selected tab page.
                            With Me.ActiveGraphTab(iGraphNum)
                                strSection = "Graph" & CStr(iGraphNum)
                                .Name = ini.GetKeyText(strSection, "Name", "Graph " & CStr(iGraphNum + 1))
                                Me.TabGraph.SelectedTab.Text = .Name
                                ' GraphType is set before any series is read because it decides
                                ' the series class a calculated series gets, whether
                                ' box-and-whisker sizes shrink, and which type-specific settings
                                ' apply.
                                .GraphType = CType(ini.GetKeyText(strSection, "GraphType", CStr(0)), enumGraphType)
                                .Zed.IsShowPointValues = CBool(ini.GetKeyText(strSection, "ShowPointValues", CStr(True)))
                                .ProfileXPlot = CType(ini.GetKeyText(strSection, "ProfileXPlot", CStr(IIf(Creator = "EPDRIV1", clsGraphTab.enumProfileXPlot.RiverMile, clsGraphTab.enumProfileXPlot.Distance))), clsGraphTab.enumProfileXPlot)
                                .Reset()
                                .ZoomExtents(Nothing, Nothing)
                                EnableMenus()
                                EnableGraphMenus()
                                With .GraphOptions
                                    .GraphTitle = ini.GetKeyText(strSection, "Title", "")
                                    .AutoGraphTitle = CBool(ini.GetKeyText(strSection, "AutoTitle", CStr(True)))
                                    Call LoadFont(.TitleFont, ini, strSection, "Title", True)
                                    .UseFontScaleFactor = CBool(ini.GetKeyText(strSection, "UseFontScaleFactor", CStr(False)))
                                    .LegendPos = CType(ini.GetKeyText(strSection, "LegendPosition", CStr(10)), ZedGraph.LegendPos)
                                    .LegendReversed = CBool(ini.GetKeyText(strSection, "LegendReversed", CStr(False)))
                                    .LegendVisible = CBool(ini.GetKeyText(strSection, "LegendVisible", CStr(True)))
                                    .LegendBorder = CBool(ini.GetKeyText(strSection, "LegendBorder", CStr(True)))
                                    Call LoadFont(.LegendFont, ini, strSection, "Legend", True)
                                    .NoteText = ini.GetKeyText(strSection, "Notes", "")
                                    .NoteVisible = CBool(ini.GetKeyText(strSection, "NoteVisible", CStr(True)))
                                    .NotePosition = CType(ini.GetKeyText(strSection, "NotePosition", CStr(2)), enumNotePosition)
                                    .NoteAlignment = CType(ini.GetKeyText(strSection, "NoteAlignment", CStr(1)), enumNoteAlignment)
                                    .NoteBorder = CBool(ini.GetKeyText(strSection, "NoteBorder", CStr(True)))
                                    Call LoadFont(.NoteFont, ini, strSection, "Note", True)
                                    .FillColor = Color.FromName(ini.GetKeyText(strSection, "BackgroundColor", SystemColors.Info.Name))
                                    .ZoomOption = CType(ini.GetKeyText(strSection, "ZoomOption", CStr(4)), enumZoomOptions)
                                    .ScrollBars = CBool(ini.GetKeyText(strSection, "ScrollBars", CStr(False)))
                                    .ShowPoints = CBool(ini.GetKeyText(strSection, "ShowPoints", CStr(True)))
                                End With
                                ' ProfileXPlot is read again after Reset and ZoomExtents so the
                                ' saved value is what remains on the tab.
                                .ProfileXPlot = CType(ini.GetKeyText(strSection, "ProfileXPlot", CStr(IIf(Creator = "EPDRIV1", clsGraphTab.enumProfileXPlot.RiverMile, clsGraphTab.enumProfileXPlot.Distance))), clsGraphTab.enumProfileXPlot)
                                .AnimationInfo.TimeStep = CInt(ini.GetKeyText(strSection, "TimeStep", CStr(60)))

                                ' Series sections are numbered 0 to NumSeries - 1, and a missing
                                ' section is skipped. sAddWarning collects each table that a
                                ' series could not be added to.
                                Dim iNum As Integer = CInt(ini.GetKeyText(strSection, "NumSeries", CStr(0)))
                                Dim sAddWarning As String = ""
                                For i As Integer = 0 To iNum - 1
                                    strSection = "Graph" & CStr(iGraphNum) & "-Series" & CStr(i)
                                    If ini.GetSectionNames.Contains(strSection) Then
                                        Dim strStationID As String = ini.GetKeyText(strSection, "StationID", "")
                                        Dim strPCode As String = ini.GetKeyText(strSection, "PCode", "")
                                        ' Invariant files parse the date with InvariantCulture and
                                        ' turn it back into text with CStr, which uses the current
                                        ' culture, so CDate can read it when the series is added.
                                        ' Other files keep the stored text as it is. Either way
                                        ' the default is the current time.
                                        Dim strDateTime As String = CStr(DateTime.MinValue)
                                        If IsInvariantSettings Then
                                            strDateTime = CStr(DateTime.Parse(ini.GetKeyText(strSection, "DateTime", CStr(Now)), System.Globalization.CultureInfo.InvariantCulture))
                                        Else
                                            strDateTime = ini.GetKeyText(strSection, "DateTime", CStr(Now))
                                        End If
                                        Dim strMoreCode As New clsMoreCriteria
                                        With strMoreCode
                                            ' Each bound that is missing or unparseable is set to
                                            ' the widest value of its type: MinValue for lower
                                            ' bounds and MaxValue for upper bounds.
                                            If IsInvariantSettings Then
                                                If Date.TryParse(ini.GetKeyText(strSection, "MinDate", ""), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, .MinDate) = False Then
                                                    .MinDate = DateTime.MinValue
                                                End If
                                                If Date.TryParse(ini.GetKeyText(strSection, "MaxDate", ""), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, .MaxDate) = False Then
                                                    .MaxDate = DateTime.MaxValue
                                                End If
                                                If Double.TryParse(ini.GetKeyText(strSection, "MinDepth", ""), NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, .MinDepth) = False Then
                                                    .MinDepth = Double.MinValue
                                                End If
                                                If Double.TryParse(ini.GetKeyText(strSection, "MaxDepth", ""), NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, .MaxDepth) = False Then
                                                    .MaxDepth = Double.MaxValue
                                                End If
                                                If Double.TryParse(ini.GetKeyText(strSection, "MinWidth", ""), NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, .MinWidth) = False Then
                                                    .MinWidth = Double.MinValue
                                                End If
                                                If Double.TryParse(ini.GetKeyText(strSection, "MaxWidth", ""), NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, .MaxWidth) = False Then
                                                    .MaxWidth = Double.MaxValue
                                                End If
                                            Else
                                                If Date.TryParse(ini.GetKeyText(strSection, "MinDate", ""), .MinDate) = False Then
                                                    .MinDate = DateTime.MinValue
                                                End If
                                                If Date.TryParse(ini.GetKeyText(strSection, "MaxDate", ""), .MaxDate) = False Then
                                                    .MaxDate = DateTime.MaxValue
                                                End If
                                                If Double.TryParse(ini.GetKeyText(strSection, "MinDepth", ""), .MinDepth) = False Then
                                                    .MinDepth = Double.MinValue
                                                End If
                                                If Double.TryParse(ini.GetKeyText(strSection, "MaxDepth", ""), .MaxDepth) = False Then
                                                    .MaxDepth = Double.MaxValue
                                                End If
                                                If Double.TryParse(ini.GetKeyText(strSection, "MinWidth", ""), .MinWidth) = False Then
                                                    .MinWidth = Double.MinValue
                                                End If
                                                If Double.TryParse(ini.GetKeyText(strSection, "MaxWidth", ""), .MaxWidth) = False Then
                                                    .MaxWidth = Double.MaxValue
                                                End If
                                            End If
                                            Dim strMoreCodes As String
                                            ' Choose picks the key and its list together: 1 is
                                            ' CCodes, 2 LCodes, 3 QCodes and 4 SCodes. A value
                                            ' such as 'A,B' adds A and B. Entries are not trimmed,
                                            ' so 'A, B' adds ' B' with its space. Blank values add
                                            ' nothing.
                                            For sITest As Integer = 1 To 4
                                                strMoreCodes = ini.GetKeyText(strSection, CStr(Choose(sITest, "CCodes", "LCodes", "QCodes", "SCodes")), "")
                                                If strMoreCodes.Trim <> "" Then
                                                    Dim sMoreCodes() As String = strMoreCodes.Split(",")
                                                    For Each Code As String In sMoreCodes
                                                        CType(Choose(sITest, .lstCCodes, .lstLCodes, .lstQCodes, .lstSCodes), List(Of String)).Add(Code)
                                                    Next
                                                End If
                                            Next
                                        End With

                                        Dim eTimeWindow As enumTimeWindow = CType(ini.GetKeyText(strSection, "TimeWindow", CStr(0)), enumTimeWindow)
                                        Dim eAggPeriod As enumAggregationPeriod = CType(ini.GetKeyText(strSection, "AggregationPeriod", CStr(0)), enumAggregationPeriod)
                                        Dim strUnits As String = ini.GetKeyText(strSection, "Units", "")
                                        Dim strStations As String = ini.GetKeyText(strSection, "StationList", "")
                                        Dim strPCodes As String = ini.GetKeyText(strSection, "PCodeList", "")
                                        Dim strDates As String = ini.GetKeyText(strSection, "DateList", "")
                                        Dim bIsCalc As Boolean = CBool(ini.GetKeyText(strSection, "IsCalc", CStr(False)))
                                        Dim sCalcPointsX As String = ""
                                        Dim sCalcPointsY As String = ""
                                        If bIsCalc Then
                                            sCalcPointsX = ini.GetKeyText(strSection, "CalcPointsX")
                                            sCalcPointsY = ini.GetKeyText(strSection, "CalcPointsY")
                                        End If
                                        Dim eYAxis As clsSeries.enumYAxis = CType(ini.GetKeyText(strSection, "YAxis", CStr(0)), clsSeries.enumYAxis)
                                        Dim eYAxisIndex As clsSeries.enumYAxisIndex = CType(ini.GetKeyText(strSection, "YAxisIndex", CStr(0)), clsSeries.enumYAxisIndex)
                                        Dim sStatsText As String = ini.GetKeyText(strSection, "StatsText", "")
                                        Dim eStatsPos As enumNotePosition = CType(ini.GetKeyText(strSection, "StatsPosition", CStr(2)), enumNotePosition)
                                        Dim eStatsAlign As enumNoteAlignment = CType(ini.GetKeyText(strSection, "StatsAlignment", CStr(1)), enumNoteAlignment)
                                        Dim isStatsVisible As Boolean = CBool(ini.GetKeyText(strSection, "StatsVisible", CStr(False)))
                                        Dim isStatsBorder As Boolean = CBool(ini.GetKeyText(strSection, "StatsBorder", CStr(True)))
                                        ' The stats font starts as Segoe UI 9 point and is then
                                        ' passed to LoadFont with the Stats prefix.
                                        Dim eStatsFont As New Font("Segoe UI", 9, FontStyle.Regular, GraphicsUnit.Point)
                                        LoadFont(eStatsFont, ini, strSection, "Stats", True)

                                        ' MissingDataInterval is applied only to time-series
                                        ' series below. Invariant files parse it with
                                        ' InvariantCulture, others with CDbl in the current
                                        ' culture.
                                        Dim dMissingDataInterval As Double = 0
                                        If IsInvariantSettings Then
                                            dMissingDataInterval = Double.Parse(ini.GetKeyText(strSection, "MissingDataInterval", CStr(0.0)), System.Globalization.CultureInfo.InvariantCulture)
                                        Else
                                            dMissingDataInterval = CDbl(ini.GetKeyText(strSection, "MissingDataInterval", CStr(0.0)))
                                        End If
                                        Dim sProfXPlot As String = ini.GetKeyText(strSection, "ProfXPlot", CStr(0))
                                        Dim strProbOption As String = ini.GetKeyText(strSection, "ProbOption", CStr(0))
                                        Dim sStationIDX As String = ini.GetKeyText(strSection, "StationIDX", "")
                                        Dim sPCodeX As String = ini.GetKeyText(strSection, "PCodeX", "")
                                        Dim sPCodeListX As String = ini.GetKeyText(strSection, "PCodeListX", "")
                                        ' Calculated series hold their own points and need no
                                        ' table. A series of the tab's type is created, filled
                                        ' from the saved criteria and points, and styled, and the
                                        ' table matching below is skipped.
                                        If bIsCalc Then
                                            Select Case .GraphType
                                                Case enumGraphType.TimeSeries
                                                    .Series.Add(New clsSeriesTimeSeries(.Zed))
                                                Case enumGraphType.Profile
                                                    .Series.Add(New clsSeriesLongProfile(.Zed))
                                                Case enumGraphType.Depth
                                                    .Series.Add(New clsSeriesDepthProfile(.Zed))
                                                Case enumGraphType.Width
                                                    .Series.Add(New clsSeriesWidthProfile(.Zed))
                                                Case enumGraphType.Scatter
                                                    .Series.Add(New clsSeriesScatter(.Zed))
                                                Case enumGraphType.Probability
                                                    .Series.Add(New clsSeriesProbability(.Zed))
                                                Case enumGraphType.Histogram
                                                    .Series.Add(New clsSeriesHistogram(.Zed))
                                                Case enumGraphType.FlowDuration
                                                    .Series.Add(New clsSeriesFlowDuration(.Zed))
                                            End Select
                                            ' When GraphType matches none of the cases nothing is
                                            ' created, and an empty Series list sends control
                                            ' straight to the next series.
                                            If .Series.Count = 0 Then GoTo NextSeriesTag
                                            With .Series(.Series.Count - 1)
                                                .StationID = strStationID
                                                .PCode = strPCode
                                                .DateTime = strDateTime
                                                .MoreCriteria = strMoreCode
                                                .TimeWindow = eTimeWindow
                                                .AggregationPeriod = eAggPeriod
                                                ' A BMD time window sets the active tab's animation
                                                ' time step to 0.
                                                If .TimeWindow = enumTimeWindow.BMD Then ActiveGraphTab.AnimationInfo.TimeStep = 0

                                                .StationList = strStations
                                                .PCodeList = strPCodes
                                                .DateList = strDates
                                                .YAxis = eYAxis
                                                .YAxisIndex = eYAxisIndex
                                                .StatsAlignment = eStatsAlign
                                                .StatsBorder = isStatsBorder
                                                .StatsFont = eStatsFont
                                                .StatsPosition = eStatsPos
                                                .StatsText = sStatsText
                                                .StatsVisible = isStatsVisible
                                                .IsCalc = bIsCalc
                                                ' Calculated points are stored as X and Y lists,
                                                ' separated by ';' in invariant files and by ',' in
                                                ' older files. Point ii pairs X value ii with Y
                                                ' value ii, so X '1;2;3' and Y '5;7;9' give (1,5),
                                                ' (2,7) and (3,9). The token is checked for every
                                                ' point.
                                                Dim d1() As String = sCalcPointsX.Split(IIf(IsInvariantSettings, CObj(";"), CObj(",")))
                                                Dim d2() As String = sCalcPointsY.Split(IIf(IsInvariantSettings, CObj(";"), CObj(",")))
                                                For ii As Integer = 0 To d1.Length - 1
                                                    loadCancel.Token.ThrowIfCancellationRequested()
                                                    If IsInvariantSettings Then
                                                        .ZedCurve.AddPoint(Double.Parse(d1(ii), System.Globalization.CultureInfo.InvariantCulture), Double.Parse(d2(ii), System.Globalization.CultureInfo.InvariantCulture))
                                                    Else
                                                        .ZedCurve.AddPoint(Val(d1(ii)), Val(d2(ii)))
                                                    End If
                                                Next

                                                ' Calculated series read their style the way table
                                                ' series do, but without SuspendGetData and with the
                                                ' saved symbol size applied unchanged for every
                                                ' symbol type.
                                                .Label = ini.GetKeyText(strSection, "Label", .Label)
                                                .AutoLabel = CBool(ini.GetKeyText(strSection, "AutoLabel", CStr(.AutoLabel)))
                                                .XAxis = CType(ini.GetKeyText(strSection, "XAxis", CStr(0)), clsSeries.enumXAxis)
                                                .SmoothCurve = CBool(ini.GetKeyText(strSection, "SmoothCurve", CStr(False)))
                                                .LineColor = Color.FromName(ini.GetKeyText(strSection, "LineColor", .LineColor.Name))
                                                .LineType = CType(ini.GetKeyText(strSection, "LineType", CStr(0)), clsSeries.enumLineType)
                                                .LineWidth = CSng(ini.GetKeyText(strSection, "LineWidth", CStr(1)))
                                                .SymbolFill = CBool(ini.GetKeyText(strSection, "SymbolFill", CStr(False)))
                                                .SymbolType = CType(ini.GetKeyText(strSection, "SymbolType", CStr(.SymbolType)), clsSeries.enumSymbolType)
                                                .SymbolBorderColor = Color.FromName(ini.GetKeyText(strSection, "SymbolBorderColor", .SymbolBorderColor.Name))
                                                .SymbolFillColor = Color.FromName(ini.GetKeyText(strSection, "SymbolFillColor", .SymbolFillColor.Name))
                                                .SymbolSize = CSng(ini.GetKeyText(strSection, "SymbolSize", CStr(6)))
                                                .Visible = CBool(ini.GetKeyText(strSection, "Visible", CStr(True)))
                                            End With

                                            GoTo NextSeriesTag
                                        End If
                                        ' Non-calculated series find their table by key. Old files
                                        ' or an empty project use the table name alone; otherwise
                                        ' the key is project, tab and name. When sMappedTable
                                        ' holds that key, the loaded project and table name
                                        ' replace the saved ones, which follows a rename or
                                        ' relocation made above.
                                        Dim strProjectKey As String = ini.GetKeyText(strSection, "ProjectName", "")
                                        Dim strTableKey As String = ini.GetKeyText(strSection, "TableName")
                                        Dim sTest As String = strProjectKey & vbTab & strTableKey
                                        If IsOldProjFile Or strProjectKey = "" Then
                                            sTest = strTableKey
                                        Else
                                            sTest = strProjectKey & vbTab & strTableKey
                                        End If

                                        If sMappedTable.ContainsKey(sTest) Then
                                            strProjectKey = sMappedTable.Item(sTest).Split(vbTab)(0)
                                            strTableKey = sMappedTable.Item(sTest).Split(vbTab)(1)
                                        End If
                                        ' The first table that AddSeries accepts ends the search.
                                        ' A valid table must match the project exactly and match
                                        ' the name in one of two ways. Either the names are equal
                                        ' after '#' becomes '.' and RemoveBrackets is applied to
                                        ' both, or they are equal once the table name is
                                        ' uppercased with '#TXT' removed and the key is
                                        ' uppercased, so [flow#TXT] compares as [FLOW]. Invalid
                                        ' tables skip this test and go straight to AddSeries.
                                        For Each tbl As clsTable In OpenTables
                                            If tbl.TableIsValid Then
                                                If tbl.ProjectName <> strProjectKey OrElse
                                                   Not (RemoveBrackets(tbl.TableName.Replace("#", ".")) = RemoveBrackets(strTableKey.Replace("#", ".")) Or
                                                    tbl.TableName.ToUpper.Replace("#TXT", "") = strTableKey.ToUpper) Then GoTo TestNextTable
                                            End If

                                            If Await .AddSeries(tbl, strStationID, strPCode,
                                                          CDate(strDateTime), eTimeWindow, eAggPeriod,
                                                          strStations, strPCodes, strDates, eYAxis,
                                                          eYAxisIndex, False, strMoreCode, sCalcPointsX, sCalcPointsY, True, Nothing) Then
                                                ' The series AddSeries just appended is the last one
                                                ' in the list. Its style is read while
                                                ' SuspendGetData is True, and its data is fetched
                                                ' once at the end.
                                                Dim s As clsSeries = .Series(.Series.Count - 1)
                                                With s
                                                    .SuspendGetData = True
                                                    .Label = ini.GetKeyText(strSection, "Label", .Label)
                                                    .AutoLabel = CBool(ini.GetKeyText(strSection, "AutoLabel", CStr(.AutoLabel)))
                                                    .XAxis = CType(ini.GetKeyText(strSection, "XAxis", CStr(0)), clsSeries.enumXAxis)
                                                    .SmoothCurve = CBool(ini.GetKeyText(strSection, "SmoothCurve", CStr(False)))
                                                    .LineColor = Color.FromName(ini.GetKeyText(strSection, "LineColor", .LineColor.Name))
                                                    .LineType = CType(ini.GetKeyText(strSection, "LineType", CStr(0)), clsSeries.enumLineType)
                                                    .LineWidth = CSng(ini.GetKeyText(strSection, "LineWidth", CStr(1)))
                                                    .SymbolFill = CBool(ini.GetKeyText(strSection, "SymbolFill", CStr(False)))
                                                    .SymbolType = CType(ini.GetKeyText(strSection, "SymbolType", CStr(.SymbolType)), clsSeries.enumSymbolType)
                                                    .SymbolBorderColor = Color.FromName(ini.GetKeyText(strSection, "SymbolBorderColor", .SymbolBorderColor.Name))
                                                    .SymbolFillColor = Color.FromName(ini.GetKeyText(strSection, "SymbolFillColor", .SymbolFillColor.Name))
                                                    'shrink symbol size for box and whisker series
                                                    Dim dSymbolSize As Double = CDbl(ini.GetKeyText(strSection, "SymbolSize", CStr(6)))
                                                    ' Only time-series tabs shrink box-and-whisker sizes
                                                    ' above 10, so 60 becomes 6. Other graph types use
                                                    ' the saved size unchanged.
                                                    If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then
                                                        If .SymbolType = clsSeries.enumSymbolType.Box_Whisker Or .SymbolType = clsSeries.enumSymbolType.BW_Outliers Then
                                                            If dSymbolSize > 10 Then
                                                                .SymbolSize = CSng(Math.Round(dSymbolSize / 10))
                                                            Else
                                                                .SymbolSize = CSng(dSymbolSize)
                                                            End If
                                                        Else
                                                            .SymbolSize = CSng(dSymbolSize)
                                                        End If
                                                    Else
                                                        .SymbolSize = CSng(dSymbolSize)
                                                    End If

                                                    .Visible = CBool(ini.GetKeyText(strSection, "Visible", "True"))

                                                    .StatsAlignment = eStatsAlign
                                                    .StatsBorder = isStatsBorder
                                                    .StatsFont = eStatsFont
                                                    .StatsPosition = eStatsPos
                                                    .StatsText = sStatsText
                                                    .StatsVisible = isStatsVisible
                                                    .IsCalc = False

                                                    ' Settings that belong to one series class are
                                                    ' applied by graph type: the missing-data interval
                                                    ' for time series, the x-plot choice for profiles,
                                                    ' the probability option, and the X station and
                                                    ' PCodes for scatter series.
                                                    Select Case ActiveGraphTab.GraphType
                                                        Case enumGraphType.TimeSeries
                                                            DirectCast(s, clsSeriesTimeSeries)._MissingDataInterval = dMissingDataInterval
                                                        Case enumGraphType.Profile
                                                            DirectCast(s, clsSeriesLongProfile).ProfXPlot = CType(sProfXPlot, clsGraphTab.enumProfileXPlot)
                                                        Case enumGraphType.Probability
                                                            DirectCast(s, clsSeriesProbability).ProbOption = CType(strProbOption, enumProbOption)
                                                        Case enumGraphType.Scatter
                                                            DirectCast(s, clsSeriesScatter).StationIDX = sStationIDX
                                                            DirectCast(s, clsSeriesScatter).PCodeX = sPCodeX
                                                            DirectCast(s, clsSeriesScatter).PCodeListX = sPCodeListX
                                                    End Select
                                                    .SuspendGetData = False
                                                    Await .GetData(loadCancel.Token)
                                                End With
                                                Exit For
                                            Else
                                                ' When AddSeries fails, the table, station ID and
                                                ' PCode are added to the warning and the next table
                                                ' is tried.
                                                sAddWarning &= $"Table: {tbl.ToString}; Station ID: {strStationID}; PCode: {strPCode}\n"
                                            End If
TestNextTable:
                                        Next
                                    End If
NextSeriesTag:
                                Next
                                ' AlreadyWarned limits this warning to the first graph in the
                                ' session that has failures. Failures in later graphs are not
                                ' reported.
                                If sAddWarning <> "" AndAlso AlreadyWarned = False Then
                                    WarningMsg(String.Format(
"Unable to load series because table is missing or has changed, or one or more series reference missing Station IDs or PCodes. The following affected series were removed:\n\n{0}\n\nNote: this type of warning message will not be repeated this session.", sAddWarning).ToFmt, "", Nothing, False, "WRDB Warning")
                                    AlreadyWarned = True
                                End If
                                .ZoomExtents(Nothing, Nothing)
                                For i As Integer = 1 To 2
                                    ' X axes get a Date scale on time-series tabs and a Linear
                                    ' scale otherwise, before LoadAxis reads the section. On this
                                    ' path the fourth LoadAxis argument is FormatOnly, which is
                                    ' always False here.
                                    Dim a As New clsAxis(.Zed, Choose(CInt(i), clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), 0, ActiveGraphTab.GraphOptions.FontScaleFactor)
                                    If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then
                                        a.AxisScaleType = clsAxis.enumScaleType.Date
                                    Else
                                        a.AxisScaleType = clsAxis.enumScaleType.Linear
                                    End If
                                    LoadAxis(a, ini, $"Graph{iGraphNum}-XAxis{i}", FormatOnly, True, IsInvariantSettings)
                                    For j As Integer = 0 To 4
                                        a = New clsAxis(.Zed, Choose(CInt(i), clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), j, ActiveGraphTab.GraphOptions.FontScaleFactor)
                                        LoadAxis(a, ini, $"Graph{iGraphNum}-YAxis{i}_{j}", FormatOnly, True, IsInvariantSettings)
                                    Next
                                Next

                                ' On profile tabs, box-and-whisker series fetch their data again
                                ' once the axes are loaded.
                                If .GraphType = enumGraphType.Profile Then
                                    For Each s As clsSeries In .Series
                                        If s.IsBoxWhisker Then Await s.GetData(loadCancel.Token)
                                    Next
                                End If

                                strSection = "Graph" & CStr(iGraphNum)
                                ' Drawn objects come from sections Graph0-GraphObj0 and so on.
                                ' Coordinates X1, Y1, X2 and Y2 have no defaults here and are
                                ' parsed with InvariantCulture or CDbl, following the file's
                                ' format.
                                For iJ As Integer = 0 To CInt(ini.GetKeyText(strSection, "NumGraphObjects", CStr(0))) - 1
                                    loadCancel.Token.ThrowIfCancellationRequested()
                                    strSection = "Graph" & CStr(iGraphNum) & "-GraphObj" & CStr(iJ)
                                    Dim strType As String = ini.GetKeyText(strSection, "Type")
                                    Dim dX1 As Double = Double.MinValue
                                    Dim dY1 As Double = Double.MinValue
                                    Dim dX2 As Double = Double.MinValue
                                    Dim dY2 As Double = Double.MinValue
                                    If IsInvariantSettings Then
                                        dX1 = Double.Parse(ini.GetKeyText(strSection, "X1"), System.Globalization.CultureInfo.InvariantCulture)
                                        dY1 = Double.Parse(ini.GetKeyText(strSection, "Y1"), System.Globalization.CultureInfo.InvariantCulture)
                                        dX2 = Double.Parse(ini.GetKeyText(strSection, "X2"), System.Globalization.CultureInfo.InvariantCulture)
                                        dY2 = Double.Parse(ini.GetKeyText(strSection, "Y2"), System.Globalization.CultureInfo.InvariantCulture)
                                    Else
                                        dX1 = CDbl(ini.GetKeyText(strSection, "X1"))
                                        dY1 = CDbl(ini.GetKeyText(strSection, "Y1"))
                                        dX2 = CDbl(ini.GetKeyText(strSection, "X2"))
                                        dY2 = CDbl(ini.GetKeyText(strSection, "Y2"))
                                    End If

                                    ' Color is stored as an ARGB integer. A missing key, or a
                                    ' value that Val reads as 0, falls back to black.
                                    Dim strColor As String = ini.GetKeyText(strSection, "Color", CStr(Color.Black.ToArgb))
                                    If Val(strColor) = 0 Then strColor = CStr(Color.Black.ToArgb)
                                    Dim objCol As Color = Color.FromArgb(CInt(strColor))
                                    ' Width sets the line or border width. Arrows also get a head
                                    ' size of 12 or four times the width, whichever is larger:
                                    ' width 2 gives 12, width 5 gives 20.
                                    Dim width As Integer = CInt(Val(ini.GetKeyText(strSection, "Width", CStr(0))))
                                    With .Zed.GraphPane.GraphObjList
                                        Dim o As ZedGraph.GraphObj = Nothing
                                        Select Case strType.ToUpper
                                            Case "ARROW"
                                                o = New ZedGraph.ArrowObj(objCol, CSng(Math.Max(12, width * 4)), dX1, dY1, dX2, dY2)
                                                CType(o, ZedGraph.ArrowObj).Line.Width = width
                                            Case "LINE"
                                                o = New ZedGraph.LineObj(objCol, dX1, dY1, dX2, dY2)
                                                CType(o, ZedGraph.LineObj).Line.Width = width
                                            Case "ELLIPSE"
                                                ' Ellipses and boxes are placed at X1, Y1 with size
                                                ' X2 - X1 by Y2 - Y1, with a transparent fill.
                                                ' Corners (0.1, 0.2) and (0.4, 0.6) give a size of
                                                ' 0.3 by 0.4.
                                                o = New ZedGraph.EllipseObj(dX1, dY1, dX2 - dX1, dY2 - dY1, objCol, Color.Transparent)
                                                CType(o, ZedGraph.EllipseObj).Border.Width = width
                                            Case "BOX"
                                                o = New ZedGraph.BoxObj(dX1, dY1, dX2 - dX1, dY2 - dY1, objCol, Color.Transparent)
                                                CType(o, ZedGraph.BoxObj).Border.Width = width
                                            Case "TEXTBOX"
                                                ' Text boxes store line breaks as the two characters
                                                ' \n, which become CRLF here. The text is centered
                                                ' on X1, Y1.
                                                o = New ZedGraph.TextObj(ini.GetKeyText(strSection, "Text").Replace("\n", vbCrLf), dX1, dY1, ZedGraph.CoordType.ChartFraction, ZedGraph.AlignH.Center, ZedGraph.AlignV.Center)
                                        End Select
                                        ' Every object is placed in chart-fraction coordinates
                                        ' before it joins the pane's object list.
                                        o.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                                        .Add(o)
                                    End With
                                Next
                                ' Progress is reported once per graph. A cancel noticed here
                                ' leaves the Try with this tab's animation settings and redraw
                                ' still undone.
                                WriteProgress($"Loading graph tab: {.Name} (click status bar to cancel)...", iGraphNum, lNumGraphs - 1, True)
                                If _IsLoadCancelled Then Exit Try
                                With .AnimationInfo
                                    strSection = "Graph" & CStr(iGraphNum)
                                    .ToolbarVisible = CBool(ini.GetKeyText(strSection, "AnimToolbar", CStr(False)))
                                    .Speed = CInt(ini.GetKeyText(strSection, "AnimSpeed", CStr(3)))
                                End With
                                ' After the animation settings are read, the animation limits and
                                ' menus are refreshed. Axes are reset only when the file listed
                                ' series for this graph, and profile scales are recomputed before
                                ' the DPI adjustment and redraw.
                                ResetAnimationLimits()
                                EnableMenus()
                                EnableGraphMenus()
                                If iNum > 0 Then .ResetAxes()
                                If .GraphType = enumGraphType.Profile Then Await .ResetProfileScales()
                                modHighDpiHelper.AdjustZedGraphDpiScale(.Zed)
                                .Zed.AxisChange()
                                .Zed.Refresh()
                            End With
                            ActiveGraphTab.SetGraphTitle()
                        End With
                    Next
                    ' The first tab is selected once all graphs are built.
                    Me.TabGraph.SelectedIndex = 0
                    'Loading must have failed!
                    If OpenTables.Count > 0 And
                                ActiveGraphTab.Series.Count = 0 Then
                        Await LoadSettings(CType(Nothing, clsIniFile))
                        Me.mnuToolsManage.PerformClick()
                    End If
                    ' The settings count as modified when any table key now maps to a different
                    ' value. For example, an old file's key Stations mapped to Proj1, a tab, then
                    ' Stations means the loaded state no longer matches the file.
                    _IsModified = False
                    For Each KeyV As KeyValuePair(Of String, String) In sMappedTable
                        If KeyV.Key <> KeyV.Value Then _IsModified = True : Exit For
                    Next
                End If
                ini = Nothing
                Return True
            Catch ex As Exception
                ' Errors, including OperationCanceledException from the token, are shown to the
                ' user and not rethrown. Control goes on to the tab check and returns False.
                frmError.ErrorMsg("An error occurred while trying to read the .Graph file.", ex, Nothing)
            Finally
                Me.statusMain.Cursor = Cursors.Default
                ' The Finally block runs on every exit, including the early Return False. It
                ' restores the cursor and applies the active tab's time step. It refreshes
                ' tooltips and the tab dropdown, and fills the series and axis panels unless only
                ' formatting was loaded. It then clears progress and ends LoadingSettings.
                If ActiveGraphTab() IsNot Nothing Then SetAnimationTimeStep(ActiveGraphTab.AnimationInfo.TimeStep)
                SetTabTooltip()
                UpdateTabDropdown()
                If FormatOnly = False And ActiveGraphTab() IsNot Nothing Then
                    FillSeriesList()
                    SetAxisProperties()
                    Me.tabProperties.SelectedIndex = 0

                End If
                If FormatOnly = False Then WriteProgress()
                LoadingSettings = False
            End Try
            With Me.TabGraph
                ' If only the add-new tab is left, for example after a failure while tables were
                ' loading, a blank graph tab is inserted at index 0 and selected.
                If .TabCount = 1 Then
                    Me.TabGraph.TabPages.Insert(0, "")
                    Await AddGraphTab(.TabPages(0), Nothing)
                    .SelectedIndex = 0
                End If
            End With
        End Using
        ' Reached only after cancellation or an error. The animation limits are reset for whatever
        ' tab is now active before False is returned.
        ResetAnimationLimits()
        Return False
    End Function


#End Region 'File


#End Region 'Main Menu


End Class
