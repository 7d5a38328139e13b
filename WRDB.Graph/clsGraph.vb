Imports WRDB.Data
Imports System.Threading
Imports ZedGraph

''' <summary>
''' Way in for the other parts: opens the graph window on a project table, a data or .graph file,
''' or a saved graph, and adds series to it.
''' </summary>
Public Class clsGraph

    ''' <summary>What the X values of a series added from the map stand for.</summary>
    Public Enum enumXAxisValueType
        [Date]
        Distance
        RiverMile
        Depth
    End Enum

    Private _Table As clsTable
    Private _GraphType As enumGraphType

    ''' <summary>The graph window (created on first use).</summary>
    Friend ReadOnly Property Form As frmGraph
        Get
            If GraphForm Is Nothing OrElse GraphForm.IsDisposed Then GraphForm = New frmGraph
            Return GraphForm
        End Get
    End Property

    ''' <summary>The graph tab series are added to.</summary>
    Friend ReadOnly Property Tab As clsGraphTab
        Get
            Return Form.ActiveGraphTab(-1)
        End Get
    End Property

    ''' <summary>
    ''' Opens the graph window on table TableName of WRDB project ProjectName as a graph of
    ''' GraphType; unless BypassManageSeries, the Manage Series dialog follows. Info is a template
    ''' .graph file whose format is applied when it exists, or else a note shown on the graph.
    ''' </summary>
    Public Async Function ShowGraph(ProjectName As String, TableName As String, GraphType As enumGraphType, Optional BypassManageSeries As Boolean = False, Optional Info As String = "") As Task(Of Boolean)
        Dim tbl As New clsTable(GroupFileName, ExpertMode)
        If Not tbl.CreateWRDBTable(ProjectName, clsTable.enumTableType.WRDB6) Then Return False
        tbl.TableName = TableName
        Return Await ShowTable(tbl, GraphType, BypassManageSeries, Info)
    End Function

    ''' <summary>Opens the graph window on an already created table.</summary>
    Friend Async Function ShowTable(tbl As clsTable, GraphType As enumGraphType, Optional BypassManageSeries As Boolean = False, Optional Info As String = "") As Task(Of Boolean)
        _Table = tbl
        _GraphType = GraphType
        Dim frm As frmGraph = Form
        If Not frm.Visible Then frm.Show()
        If Not OpenTables.Contains(tbl) Then OpenTables.Add(tbl)
        tbl.CompileCriteria()
        If Tab Is Nothing Then Await frm.AddGraphTab(CType(Nothing, clsIniFile))
        Tab.GraphType = GraphType
        If Info <> "" Then
            If IO.File.Exists(Info) AndAlso IO.Path.GetExtension(Info).ToUpper = ".GRAPH" Then
                Await frm.LoadSettings(Info, True, False, Nothing)
                Tab.GraphType = GraphType
            ElseIf Not IO.Directory.Exists(Info) Then
                Tab.GraphOptions.NoteText = Info
            End If
        End If
        frm.EnableMenus()
        If Not BypassManageSeries Then frm.ManageSeries(False)
        Return True
    End Function

    ''' <summary>
    ''' Opens the graph window from another window on a .graph file or a data file (BMD, BMD2, text
    ''' and database files), or on a saved graph name.
    ''' </summary>
    Public Async Function ShowGraph(Owner As Windows.Forms.Form, FileName As String, Optional GraphType As enumGraphType = enumGraphType.TimeSeries, Optional BypassManageSeries As Boolean = False) As Task(Of Boolean)
        _GraphType = GraphType
        Dim frm As frmGraph = Form
        frm.LoadFile = FileName
        If Not frm.Visible Then
            If Owner IsNot Nothing AndAlso Not Owner.IsMdiContainer Then frm.Show(Owner) Else frm.Show()
        End If
        Await Task.Yield()
        If Tab IsNot Nothing AndAlso IO.Path.GetExtension(FileName).ToUpper <> ".GRAPH" Then Tab.GraphType = GraphType
        If OpenTables.Count > 0 Then _Table = OpenTables.Last
        Return True
    End Function

    ''' <summary>Adds a series of each ";"-separated PCode at Station, drawn as symbols and/or lines, with Note as its statistics text.</summary>
    Public Async Function AddSeries(Station As String, PCodes As String, ShowSymbols As Boolean, ShowLine As Boolean, Note As String) As Task(Of Boolean)
        Dim ok As Boolean = False
        For Each pc As String In PCodes.Split(";"c).Select(Function(p) p.Trim).Where(Function(p) p <> "")
            If Not Await AddOne(_Table, Station, pc) Then Continue For
            ok = True
            With Tab.Series.Last
                .SymbolType = If(ShowSymbols, clsSeries.enumSymbolType.Circle, clsSeries.enumSymbolType.None)
                .LineType = If(ShowLine, clsSeries.enumLineType.Solid, clsSeries.enumLineType.None)
                If Note <> "" Then .StatsText = Note.Replace(vbCrLf, "\n") : .StatsVisible = True
            End With
        Next
        Refresh()
        Return ok
    End Function

    ''' <summary>As above, from another table of another project.</summary>
    Public Async Function AddSeries(ProjectName As String, TableName As String, Station As String, PCodes As String, ShowSymbols As Boolean, ShowLine As Boolean, Note As String) As Task(Of Boolean)
        Dim tbl As clsTable = OpenTables.FirstOrDefault(Function(t) t.ProjectName = ProjectName AndAlso t.TableName = TableName)
        If tbl Is Nothing Then
            tbl = New clsTable(GroupFileName, ExpertMode)
            If Not tbl.CreateWRDBTable(ProjectName, clsTable.enumTableType.WRDB6) Then Return False
            tbl.TableName = TableName
            OpenTables.Add(tbl)
        End If
        Dim prev As clsTable = _Table
        _Table = tbl
        Try
            Return Await AddSeries(Station, PCodes, ShowSymbols, ShowLine, Note)
        Finally
            _Table = prev
        End Try
    End Function

    ''' <summary>
    ''' Adds a probability series with a fitted distribution line; Title is shown as the graph note,
    ''' followed by the fitted value at plotting probability 0.9 (the 10-year extreme of an annual
    ''' series, the "Q10" the title of a low-flow analysis ends with).
    ''' </summary>
    Public Async Function AddSeries(Station As String, PCode As String, ProbOption As enumProbOption, ProbFit As enumProbFit, Title As String) As Task(Of Boolean)
        If Not Await AddOne(_Table, Station, PCode) Then Return False
        Dim s As clsSeries = Tab.Series.Last
        If TypeOf s Is clsSeriesProbability Then
            CType(s, clsSeriesProbability).ProbOption = ProbOption
            Await s.GetData(CancellationToken.None)
        End If
        Dim fit As New LineItem(s.Label, New PointPairList, Color.Red, SymbolType.None, 1)
        Dim notes As String = ""
        frmSeries.ComputeProbFit(ProbFit, ProbOption, s.ZedCurve, fit, notes)
        ' The same fit drawn at 0.9 only: the series' values placed at that probability.
        Dim at10 As New LineItem("", New PointPairList, Color.Red, SymbolType.None, 1), fit10 As New LineItem("", New PointPairList, Color.Red, SymbolType.None, 1)
        For i As Integer = 0 To s.ZedCurve.NPts - 1
            at10.AddPoint(0.9, s.ZedCurve.Points(i).Y)
        Next
        frmSeries.ComputeProbFit(ProbFit, ProbOption, at10, fit10, "")
        Tab.AddSeries(s, fit, notes, False)
        Tab.GraphOptions.NoteText = Title & If(fit10.NPts > 0, $"{fit10.Points(0).Y:N2}{vbNewLine}", "") & notes
        Refresh()
        Return True
    End Function

    ''' <summary>Adds a series from the map: Station (or "a;b" combined stations) and PCode; DepthVariable names the depth field of depth graphs.</summary>
    Public Async Function AddSeries(Station As String, PCode As String, DepthVariable As String) As Task(Of Boolean)
        Tab.AnimationInfo.DepthVariable = DepthVariable
        Dim ok As Boolean = Await AddOne(_Table, Station, PCode)
        Refresh()
        Return ok
    End Function

    ''' <summary>Adds a profile of the map stations in order along a line (distance → station) at DateTime.</summary>
    Public Async Function AddSeries(BaseName As String, Distances As Dictionary(Of Double, String), PCode As String, DateTime As Date) As Task(Of Boolean)
        If _Table Is Nothing Then Return False
        Dim curve As New LineItem($"{PCode} {BaseName}", New PointPairList, clsSeries.DefaultColor(Tab.Series.Count), SymbolType.Circle, 1)
        For Each kv In Distances.OrderBy(Function(k) k.Key)
            Dim dt As DataTable = Await _Table.GetResultsAsync(kv.Value, PCode, DateTime, DateTime, Double.MinValue, Double.MaxValue, Double.MinValue, Double.MaxValue, Nothing, Nothing, Nothing, Nothing, CancellationToken.None)
            If dt.Rows.Count > 0 Then curve.AddPoint(kv.Key, CDbl(dt.Rows(0)(1)))
        Next
        If curve.NPts = 0 Then Return False
        Tab.AddSeries(curve, $"{BaseName}: {curve.NPts} stations on {DateTime}")
        Refresh()
        Return True
    End Function

    Private Async Function AddOne(tbl As clsTable, Station As String, PCode As String) As Task(Of Boolean)
        If tbl Is Nothing OrElse Tab Is Nothing Then Return False
        Return Await Tab.AddSeries(tbl, Station, PCode, Date.MinValue, enumTimeWindow.All, enumAggregationPeriod.None, Station, PCode, "",
                                   clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, True, Nothing, "", "", False, CancellationToken.None)
    End Function

    Private Sub Refresh()
        If Tab Is Nothing Then Return
        Tab.SetGraphTitle()
        Tab.ZoomExtents(Nothing, Nothing)
        Form.FillSeriesList()
    End Sub

End Class
