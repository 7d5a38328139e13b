' Holds the map form's working state and switches how mouse input on GISMap is handled. Setting
' MapMode changes the map's active tool, the checked state of the matching menu and toolbar items,
' and the status prompt. The constructor stores the file argument in LoadFile, clears the project,
' active table, temporary data and station types, and points GISForm at this instance.
Imports DotSpatial.Controls
Imports DotSpatial.Symbology
Imports DotSpatial.Plugins.Measure
Imports WRDB.Graph
Imports WRDB.Data
Imports System.ComponentModel
Imports WRDB.Webmap

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    Private Aggregate As enumAggregate = enumAggregate.POR
    ''' <summary>
    ''' Starts at -1 before any drawing handle is stored.
    ''' </summary>
    Private AOIDrawingHandle As Integer = -1
    Friend ReadOnly Cancellation As New clsCancellation
    Private dtResults As New DataTable
    Private IsLoading As Boolean = False
    Private IsModified As Boolean = False
    Private IsSelectingByFile As Boolean = False
    Public LoadLast As Boolean = False
    Private ReadOnly lst3DCells As New List(Of Tuple(Of Integer, Integer, Integer))
    Private ReadOnly lstCoords As New List(Of NetTopologySuite.Geometries.Point)
    ''' <summary>
    ''' Collects coordinates for a polygon or polyline sketch. It is emptied whenever one of those
    ''' four modes is entered.
    ''' </summary>
    Private ReadOnly lstPolygon As New List(Of NetTopologySuite.Geometries.Coordinate)
    Private ReadOnly lstStations As New List(Of String)
    Private ReadOnly MoreCriteria As New clsMoreCriteria
    ''' <summary>
    ''' Progress(Of T) captures the synchronization context current when the form is built.
    ''' WriteProgress then runs on the form's thread even when Report is called from a worker.
    ''' </summary>
    Friend prog As New Progress(Of clsProgress)(Sub(p) WriteProgress(p))
    Private ReadOnly IsDragging As Boolean = False
    Private ReadOnly lstGraphObj As New List(Of clsGraphObj)
    Private WithEvents mf As MapFunctionMeasure
    Private ReadOnly isPanning As Boolean = False
    Private distConv As Double = 1
    Private distOffset As Double = 0
    Private SummarizeActive As Boolean = False

    ''' <summary>
    ''' The setter first unchecks all eight select, zoom and pan items, then checks only those for
    ''' the new mode. Setting ZoomPan, for example, leaves mnuPan, mnuPan2 and tbPan checked. The
    ''' sketch, point, cross-section and draw modes leave all eight unchecked.
    ''' </summary>
    Private Property MapMode As enumMapMode
        Get
            Return _MapMode
        End Get
        Set(value As enumMapMode)
            _MapMode = value
            mnuViewSelect.Checked = False
            mnuSelect2.Checked = False
            mnuZoomWindow.Checked = False
            mnuZoomWindow2.Checked = False
            tbZoomWindow.Checked = False
            mnuPan.Checked = False
            mnuPan2.Checked = False
            tbPan.Checked = False
            With GISMap
                Select Case value
                    Case enumMapMode.Select
                        ' Select installs a new MapFunctionSelectPan instead of setting
                        ' FunctionMode. It checks only the two menu items, because no toolbar
                        ' button is tied to it.
                        .ActivateMapFunction(New MapFunctionSelectPan(GISMap))
                        mnuViewSelect.Checked = True
                        mnuSelect2.Checked = True
                        StatusText.Text = "Ready"
                    Case enumMapMode.ZoomWin
                        .FunctionMode = FunctionMode.ZoomIn
                        mnuZoomWindow.Checked = True
                        mnuZoomWindow2.Checked = True
                        tbZoomWindow.Checked = True
                        StatusText.Text = "Click on corners of window to zoom in to..."
                    Case enumMapMode.ZoomPan
                        .FunctionMode = FunctionMode.Pan
                        mnuPan.Checked = True
                        mnuPan2.Checked = True
                        tbPan.Checked = True
                        StatusText.Text = "Click and drag to pan..."
                    Case enumMapMode.PolygonCreate, enumMapMode.PolylineCreate, enumMapMode.PolygonSelect, enumMapMode.PolylineSelect
                        ' FunctionMode.None turns off the map's built-in zoom and pan tools, so
                        ' clicks are not consumed by them while vertices are picked.
                        .FunctionMode = FunctionMode.None
                        StatusText.Text = "Click first point to form the polygon or polyline, then click for each additional vertex (ESC or right-click to cancel)..."
                        ' Clearing here drops vertices left from an earlier or cancelled sketch.
                        lstPolygon.Clear()
                    Case enumMapMode.PointCreate
                        .FunctionMode = FunctionMode.None
                        StatusText.Text = "Click on the map to add points (ESC or right-click to cancel)..."
                    Case enumMapMode.XSect
                        .FunctionMode = FunctionMode.None
                        StatusText.Text = "Move mouse to beginning of cross section then click and drag (release at end of cross section)..."
                    Case enumMapMode.Draw
                        .FunctionMode = FunctionMode.None
                        StatusText.Text = "Click first point of drawing object (ESC or right-click to cancel)..."
                End Select
            End With
        End Set
    End Property

    ''' <summary>
    ''' GisFile defaults to an empty string. Each new form resets the shared project, table,
    ''' temporary data and station types, and starts in Animate mode.
    ''' </summary>
    Public Sub New(Optional GisFile As String = "", Optional LoadLast As Boolean = False)
        InitializeComponent()
        LoadFile = GisFile
        Me.LoadLast = LoadLast
        WRDBProject = Nothing
        ActiveTableName = ""
        TempData = ""
        GISForm = Me
        WRDBStationTypes.Clear()
        Mode = enumMode.Animate
    End Sub
End Class
