Imports System.ComponentModel
Imports WRDB.Controls
Imports DotSpatial.Controls

Partial Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGIS))
        Me.mnuMap = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelect2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectClear2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuZoomWindow2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomIn2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomOut2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomPrevious2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomExtents2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPan2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphTS2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyClipboard2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuLayerAdd2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerRemove2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerRemoveAll2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerShowAll2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerHideAll2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerTop2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerUp2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerDown2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerBot2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbMain = New WRDB.Controls.ToolStripEx()
        Me.mnuToolbar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTbMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTbText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTbStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTbAnim = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCustomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbOpenGroup = New System.Windows.Forms.ToolStripButton()
        Me.tbSave = New System.Windows.Forms.ToolStripButton()
        Me.tbSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.tbExport = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenLast = New System.Windows.Forms.ToolStripButton()
        Me.tbSepData = New System.Windows.Forms.ToolStripSeparator()
        Me.tbCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbLayerAdd = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerRemove = New System.Windows.Forms.ToolStripButton()
        Me.tbRemoveAll = New System.Windows.Forms.ToolStripButton()
        Me.cboLayerBasemap = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbLayerTop = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerUp = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerDown = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerBot = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSelect = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbSelectByAttribute = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelectByXSect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelectByPolyline = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelectByLayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelectByFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelectSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbZoomWindow = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomExtents = New System.Windows.Forms.ToolStripButton()
        Me.tbPan = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbClose = New System.Windows.Forms.ToolStripButton()
        Me.tbLabels = New System.Windows.Forms.ToolStripButton()
        Me.tbViewOptions = New System.Windows.Forms.ToolStripButton()
        Me.tbAttrTable = New System.Windows.Forms.ToolStripButton()
        Me.tbDataTable = New System.Windows.Forms.ToolStripButton()
        Me.tbLegend = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbDraw = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbDrawArrow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawEllipse = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawTextbox = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbDrawColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbDrawDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawHideAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbGraphTS = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphLong = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphDepth = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboStationType = New System.Windows.Forms.ToolStripComboBox()
        Me.lblLocation = New System.Windows.Forms.ToolStripLabel()
        Me.txtLocation = New System.Windows.Forms.ToolStripTextBox()
        Me.btnLocation = New System.Windows.Forms.ToolStripButton()
        Me.sepLocation = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.tbWhatsThis = New System.Windows.Forms.ToolStripButton()
        Me.statusMain = New System.Windows.Forms.StatusStrip()
        Me.StatusText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.StatusCancel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusCoords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusProjection = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.tbAnim = New WRDB.Controls.ToolStripEx()
        Me.tbAnimClose = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimMovie = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimSpeed = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SlowestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SlowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FastestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TurboToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbAnimEnd = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimNext = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimPlay = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimPause = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimPrev = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimBeg = New System.Windows.Forms.ToolStripButton()
        Me.trkAnim = New System.Windows.Forms.TrackBar()
        Me.AnimTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cboLayer = New System.Windows.Forms.ComboBox()
        Me.cboAggregation = New System.Windows.Forms.ComboBox()
        Me.cboVariable = New System.Windows.Forms.ComboBox()
        Me.chkMoreCriteria = New System.Windows.Forms.CheckBox()
        Me.cboStatistic = New System.Windows.Forms.ComboBox()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.splitMain = New WRDB.Controls.CollapsibleSplitter()
        Me.splitInfo = New System.Windows.Forms.SplitContainer()
        Me.GISLegend = New DotSpatial.Controls.Legend()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.GISMap = New DotSpatial.Controls.Map()
        Me.picLegend = New System.Windows.Forms.Panel()
        Me.mnuLegend = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuLegendOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.GISAppManager = New DotSpatial.Controls.AppManager()
        Me.tblData = New System.Windows.Forms.TableLayoutPanel()
        Me.tblAnim = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAnim = New System.Windows.Forms.Label()
        Me.tblSelect = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLayer = New System.Windows.Forms.Label()
        Me.lblAggregation = New System.Windows.Forms.Label()
        Me.lblStatistic = New System.Windows.Forms.Label()
        Me.lblVariable = New System.Windows.Forms.Label()
        Me.ctlMoreCriteria = New WRDB.Graph.ctlMoreCriteria()
        Me.mnuMain = New WRDB.Controls.MenuStripEx()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileAddGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveGroupAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepData = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileMovie = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepMovie = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuZoomWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomExtents = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPan = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLocate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSepAnimate = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewAnimate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewAnimateSpeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateSlowest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateSlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateMedium = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateFast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateFastest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateTurbo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Turbox2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewAttributes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLegend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewToolbars = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarAnim = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerPropForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerPropDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerColoringScheme = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerRemoveAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditCreateVector = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditFields = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditFieldsAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditFieldsRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditFieldsRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditAddShape = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditDeleteShape = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerEditCreateRaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditClipRaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerEditCreateGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditClipGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerBasemap = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerBasemapOpacity = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerBasemapSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerHideAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerCollapseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerBot = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectObjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectByAttribute = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectByXSect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectByPolyline = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectByLayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectByFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepSelectCopy = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataOpenTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataSepOpen = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDataLayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataAggregation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregatePOR = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateHour = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateDay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateMonth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateGrowing = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateAnnual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataStatistic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataDateTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDraw = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawArrow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawEllipse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawTextbox = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDrawColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDrawDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawHideAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphSepTS = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphLong = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphDepth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphSepProfile = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphScatter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphFreq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphProb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphFlowDuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphCombine = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphArrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphCloseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsMeasure = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsProjectionChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionWGS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionUTM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionAssign = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionReproject = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsWCS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBMDUtil = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpEMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.mnuMap.SuspendLayout()
        Me.mnuLayer.SuspendLayout()
        Me.tbMain.SuspendLayout()
        Me.mnuToolbar.SuspendLayout()
        Me.statusMain.SuspendLayout()
        Me.tbAnim.SuspendLayout()
        CType(Me.trkAnim, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblMain.SuspendLayout()
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitMain.Panel1.SuspendLayout()
        Me.splitMain.Panel2.SuspendLayout()
        Me.splitMain.SuspendLayout()
        CType(Me.splitInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitInfo.Panel1.SuspendLayout()
        Me.splitInfo.Panel2.SuspendLayout()
        Me.splitInfo.SuspendLayout()
        Me.mnuLegend.SuspendLayout()
        Me.tblData.SuspendLayout()
        Me.tblAnim.SuspendLayout()
        Me.tblSelect.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMap
        '
        Me.mnuMap.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuMap.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelect2, Me.mnuSelectClear2, Me.ToolStripSeparator12, Me.mnuZoomWindow2, Me.mnuZoomIn2, Me.mnuZoomOut2, Me.mnuZoomPrevious2, Me.mnuZoomExtents2, Me.ToolStripSeparator1, Me.mnuPan2, Me.ToolStripSeparator31, Me.mnuGraphTS2, Me.ToolStripSeparator6, Me.mnuCopyClipboard2})
        Me.mnuMap.Name = "ContextMenuMap"
        Me.mnuMap.Size = New System.Drawing.Size(176, 288)
        '
        'mnuSelect2
        '
        Me.mnuSelect2.Image = CType(resources.GetObject("mnuSelect2.Image"), System.Drawing.Image)
        Me.mnuSelect2.Name = "mnuSelect2"
        Me.mnuSelect2.Size = New System.Drawing.Size(175, 26)
        Me.mnuSelect2.Text = "&Select Objects"
        Me.mnuSelect2.ToolTipText = "Enter selection mode where you can display information about objects you select"
        '
        'mnuSelectClear2
        '
        Me.mnuSelectClear2.Name = "mnuSelectClear2"
        Me.mnuSelectClear2.Size = New System.Drawing.Size(175, 26)
        Me.mnuSelectClear2.Text = "Clear Selection"
        Me.mnuSelectClear2.ToolTipText = "Clear all selected objects"
        Me.mnuSelectClear2.Visible = False
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(172, 6)
        '
        'mnuZoomWindow2
        '
        Me.mnuZoomWindow2.Image = CType(resources.GetObject("mnuZoomWindow2.Image"), System.Drawing.Image)
        Me.mnuZoomWindow2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomWindow2.Name = "mnuZoomWindow2"
        Me.mnuZoomWindow2.Size = New System.Drawing.Size(175, 26)
        Me.mnuZoomWindow2.Text = "Zoom &Window"
        '
        'mnuZoomIn2
        '
        Me.mnuZoomIn2.Image = CType(resources.GetObject("mnuZoomIn2.Image"), System.Drawing.Image)
        Me.mnuZoomIn2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomIn2.Name = "mnuZoomIn2"
        Me.mnuZoomIn2.Size = New System.Drawing.Size(175, 26)
        Me.mnuZoomIn2.Text = "Zoom &In"
        '
        'mnuZoomOut2
        '
        Me.mnuZoomOut2.Image = CType(resources.GetObject("mnuZoomOut2.Image"), System.Drawing.Image)
        Me.mnuZoomOut2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomOut2.Name = "mnuZoomOut2"
        Me.mnuZoomOut2.Size = New System.Drawing.Size(175, 26)
        Me.mnuZoomOut2.Text = "Zoom &Out"
        '
        'mnuZoomPrevious2
        '
        Me.mnuZoomPrevious2.Image = CType(resources.GetObject("mnuZoomPrevious2.Image"), System.Drawing.Image)
        Me.mnuZoomPrevious2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomPrevious2.Name = "mnuZoomPrevious2"
        Me.mnuZoomPrevious2.Size = New System.Drawing.Size(175, 26)
        Me.mnuZoomPrevious2.Text = "Zoom &Previous"
        '
        'mnuZoomExtents2
        '
        Me.mnuZoomExtents2.Image = CType(resources.GetObject("mnuZoomExtents2.Image"), System.Drawing.Image)
        Me.mnuZoomExtents2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomExtents2.Name = "mnuZoomExtents2"
        Me.mnuZoomExtents2.Size = New System.Drawing.Size(175, 26)
        Me.mnuZoomExtents2.Text = "Zoom &Extents"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(172, 6)
        '
        'mnuPan2
        '
        Me.mnuPan2.Image = CType(resources.GetObject("mnuPan2.Image"), System.Drawing.Image)
        Me.mnuPan2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuPan2.Name = "mnuPan2"
        Me.mnuPan2.Size = New System.Drawing.Size(175, 26)
        Me.mnuPan2.Text = "P&an"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(172, 6)
        '
        'mnuGraphTS2
        '
        Me.mnuGraphTS2.Image = CType(resources.GetObject("mnuGraphTS2.Image"), System.Drawing.Image)
        Me.mnuGraphTS2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphTS2.Name = "mnuGraphTS2"
        Me.mnuGraphTS2.Size = New System.Drawing.Size(175, 26)
        Me.mnuGraphTS2.Text = "&Time Series Graph"
        Me.mnuGraphTS2.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(172, 6)
        Me.ToolStripSeparator6.Visible = False
        '
        'mnuCopyClipboard2
        '
        Me.mnuCopyClipboard2.Image = CType(resources.GetObject("mnuCopyClipboard2.Image"), System.Drawing.Image)
        Me.mnuCopyClipboard2.Name = "mnuCopyClipboard2"
        Me.mnuCopyClipboard2.Size = New System.Drawing.Size(175, 26)
        Me.mnuCopyClipboard2.Text = "&Copy to Clipboard"
        '
        'mnuLayer
        '
        Me.mnuLayer.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuLayer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerAdd2, Me.mnuLayerRemove2, Me.mnuLayerRemoveAll2, Me.ToolStripSeparator10, Me.mnuLayerShowAll2, Me.mnuLayerHideAll2, Me.ToolStripSeparator21, Me.mnuLayerTop2, Me.mnuLayerUp2, Me.mnuLayerDown2, Me.mnuLayerBot2})
        Me.mnuLayer.Name = "ContextMenuStrip1"
        Me.mnuLayer.Size = New System.Drawing.Size(240, 250)
        '
        'mnuLayerAdd2
        '
        Me.mnuLayerAdd2.Image = CType(resources.GetObject("mnuLayerAdd2.Image"), System.Drawing.Image)
        Me.mnuLayerAdd2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerAdd2.Name = "mnuLayerAdd2"
        Me.mnuLayerAdd2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuLayerAdd2.Size = New System.Drawing.Size(239, 26)
        Me.mnuLayerAdd2.Text = "&Add Layer"
        '
        'mnuLayerRemove2
        '
        Me.mnuLayerRemove2.Image = CType(resources.GetObject("mnuLayerRemove2.Image"), System.Drawing.Image)
        Me.mnuLayerRemove2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerRemove2.Name = "mnuLayerRemove2"
        Me.mnuLayerRemove2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuLayerRemove2.Size = New System.Drawing.Size(239, 26)
        Me.mnuLayerRemove2.Text = "&Remove Layer"
        '
        'mnuLayerRemoveAll2
        '
        Me.mnuLayerRemoveAll2.Image = CType(resources.GetObject("mnuLayerRemoveAll2.Image"), System.Drawing.Image)
        Me.mnuLayerRemoveAll2.Name = "mnuLayerRemoveAll2"
        Me.mnuLayerRemoveAll2.Size = New System.Drawing.Size(239, 26)
        Me.mnuLayerRemoveAll2.Text = "R&emove All"
        Me.mnuLayerRemoveAll2.ToolTipText = "Remove all layers from map"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(236, 6)
        '
        'mnuLayerShowAll2
        '
        Me.mnuLayerShowAll2.Image = CType(resources.GetObject("mnuLayerShowAll2.Image"), System.Drawing.Image)
        Me.mnuLayerShowAll2.Name = "mnuLayerShowAll2"
        Me.mnuLayerShowAll2.Size = New System.Drawing.Size(239, 26)
        Me.mnuLayerShowAll2.Text = "&Show All"
        Me.mnuLayerShowAll2.ToolTipText = "Turn on visibility for all layers"
        '
        'mnuLayerHideAll2
        '
        Me.mnuLayerHideAll2.Image = CType(resources.GetObject("mnuLayerHideAll2.Image"), System.Drawing.Image)
        Me.mnuLayerHideAll2.Name = "mnuLayerHideAll2"
        Me.mnuLayerHideAll2.Size = New System.Drawing.Size(239, 26)
        Me.mnuLayerHideAll2.Text = "&Hide All"
        Me.mnuLayerHideAll2.ToolTipText = "Turn off visibility for all layers"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(236, 6)
        '
        'mnuLayerTop2
        '
        Me.mnuLayerTop2.Image = CType(resources.GetObject("mnuLayerTop2.Image"), System.Drawing.Image)
        Me.mnuLayerTop2.Name = "mnuLayerTop2"
        Me.mnuLayerTop2.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuLayerTop2.Size = New System.Drawing.Size(239, 26)
        Me.mnuLayerTop2.Text = "Move to &Top"
        '
        'mnuLayerUp2
        '
        Me.mnuLayerUp2.Image = CType(resources.GetObject("mnuLayerUp2.Image"), System.Drawing.Image)
        Me.mnuLayerUp2.Name = "mnuLayerUp2"
        Me.mnuLayerUp2.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuLayerUp2.Size = New System.Drawing.Size(239, 26)
        Me.mnuLayerUp2.Text = "Move &Up"
        '
        'mnuLayerDown2
        '
        Me.mnuLayerDown2.Image = CType(resources.GetObject("mnuLayerDown2.Image"), System.Drawing.Image)
        Me.mnuLayerDown2.Name = "mnuLayerDown2"
        Me.mnuLayerDown2.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mnuLayerDown2.Size = New System.Drawing.Size(239, 26)
        Me.mnuLayerDown2.Text = "Move &Down"
        '
        'mnuLayerBot2
        '
        Me.mnuLayerBot2.Image = CType(resources.GetObject("mnuLayerBot2.Image"), System.Drawing.Image)
        Me.mnuLayerBot2.Name = "mnuLayerBot2"
        Me.mnuLayerBot2.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mnuLayerBot2.Size = New System.Drawing.Size(239, 26)
        Me.mnuLayerBot2.Text = "&Move Bottom"
        '
        'tbMain
        '
        Me.tbMain.ClickThrough = True
        Me.tbMain.ContextMenuStrip = Me.mnuToolbar
        Me.tbMain.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.tbMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider1.SetHelpString(Me.tbMain, "This toolbar contains shortcuts to frequently used items on the main menu; hover " &
        "the mouse over each item for tooltip help")
        Me.tbMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbOpenGroup, Me.tbSave, Me.tbSaveAs, Me.tbExport, Me.tbOpenLast, Me.tbSepData, Me.tbCopy, Me.ToolStripSeparator15, Me.tbLayerAdd, Me.tbLayerRemove, Me.tbRemoveAll, Me.cboLayerBasemap, Me.ToolStripSeparator9, Me.tbLayerTop, Me.tbLayerUp, Me.tbLayerDown, Me.tbLayerBot, Me.toolStripSeparator, Me.tbSelect, Me.tbZoomWindow, Me.tbZoomIn, Me.tbZoomOut, Me.tbZoomPrevious, Me.tbZoomExtents, Me.tbPan, Me.ToolStripSeparator8, Me.tbOpen, Me.tbClose, Me.tbLabels, Me.tbViewOptions, Me.tbAttrTable, Me.tbDataTable, Me.tbLegend, Me.ToolStripSeparator35, Me.tbDraw, Me.ToolStripSeparator27, Me.tbGraphTS, Me.tbGraphLong, Me.tbGraphDepth, Me.ToolStripSeparator14, Me.cboStationType, Me.lblLocation, Me.txtLocation, Me.btnLocation, Me.sepLocation, Me.btnHelp, Me.tbWhatsThis})
        Me.tbMain.Location = New System.Drawing.Point(0, 24)
        Me.tbMain.Name = "tbMain"
        Me.HelpProvider1.SetShowHelp(Me.tbMain, True)
        Me.tbMain.Size = New System.Drawing.Size(783, 27)
        Me.tbMain.TabIndex = 2
        Me.tbMain.Text = "ToolStrip1"
        '
        'mnuToolbar
        '
        Me.mnuToolbar.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTbMain, Me.mnuTbText, Me.mnuTbStatus, Me.mnuTbAnim, Me.ToolStripSeparator29, Me.mnuCustomize})
        Me.mnuToolbar.Name = "mnuToolbar"
        Me.mnuToolbar.Size = New System.Drawing.Size(217, 140)
        '
        'mnuTbMain
        '
        Me.mnuTbMain.Checked = True
        Me.mnuTbMain.CheckOnClick = True
        Me.mnuTbMain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbMain.Name = "mnuTbMain"
        Me.mnuTbMain.Size = New System.Drawing.Size(216, 26)
        Me.mnuTbMain.Text = "&Toolbar"
        '
        'mnuTbText
        '
        Me.mnuTbText.Checked = True
        Me.mnuTbText.CheckOnClick = True
        Me.mnuTbText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbText.Name = "mnuTbText"
        Me.mnuTbText.Size = New System.Drawing.Size(216, 26)
        Me.mnuTbText.Text = "T&oolbar Text"
        '
        'mnuTbStatus
        '
        Me.mnuTbStatus.Checked = True
        Me.mnuTbStatus.CheckOnClick = True
        Me.mnuTbStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbStatus.Name = "mnuTbStatus"
        Me.mnuTbStatus.Size = New System.Drawing.Size(216, 26)
        Me.mnuTbStatus.Text = "&Statusbar"
        '
        'mnuTbAnim
        '
        Me.mnuTbAnim.Checked = True
        Me.mnuTbAnim.CheckOnClick = True
        Me.mnuTbAnim.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbAnim.Name = "mnuTbAnim"
        Me.mnuTbAnim.Size = New System.Drawing.Size(216, 26)
        Me.mnuTbAnim.Text = "&Animation"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(213, 6)
        '
        'mnuCustomize
        '
        Me.mnuCustomize.Image = CType(resources.GetObject("mnuCustomize.Image"), System.Drawing.Image)
        Me.mnuCustomize.Name = "mnuCustomize"
        Me.mnuCustomize.Size = New System.Drawing.Size(216, 26)
        Me.mnuCustomize.Text = "Customize Main Toolbar..."
        '
        'tbOpenGroup
        '
        Me.tbOpenGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenGroup.Image = CType(resources.GetObject("tbOpenGroup.Image"), System.Drawing.Image)
        Me.tbOpenGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpenGroup.Name = "tbOpenGroup"
        Me.tbOpenGroup.Size = New System.Drawing.Size(24, 24)
        Me.tbOpenGroup.Tag = "Open GIS File"
        Me.tbOpenGroup.Text = "Open"
        Me.tbOpenGroup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpenGroup.ToolTipText = "Open GIS file that describes the layers and " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "data files/tables that were previously saved"
        '
        'tbSave
        '
        Me.tbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSave.Image = CType(resources.GetObject("tbSave.Image"), System.Drawing.Image)
        Me.tbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSave.Name = "tbSave"
        Me.tbSave.Size = New System.Drawing.Size(24, 24)
        Me.tbSave.Tag = "Save GIS File"
        Me.tbSave.Text = "Save"
        Me.tbSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSave.ToolTipText = "Save active layers and data files/tables" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to the previously named GIS file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'tbSaveAs
        '
        Me.tbSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSaveAs.Image = CType(resources.GetObject("tbSaveAs.Image"), System.Drawing.Image)
        Me.tbSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSaveAs.Name = "tbSaveAs"
        Me.tbSaveAs.Size = New System.Drawing.Size(24, 24)
        Me.tbSaveAs.Tag = "Save GIS As"
        Me.tbSaveAs.Text = "Sv As"
        Me.tbSaveAs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSaveAs.ToolTipText = "Save active layers and data files/tables to a new GIS file"
        Me.tbSaveAs.Visible = False
        '
        'tbExport
        '
        Me.tbExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbExport.Image = CType(resources.GetObject("tbExport.Image"), System.Drawing.Image)
        Me.tbExport.Name = "tbExport"
        Me.tbExport.Size = New System.Drawing.Size(24, 24)
        Me.tbExport.Tag = "Export Data"
        Me.tbExport.Text = "Export"
        Me.tbExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbExport.ToolTipText = "Export data for currently selected display, aggregation," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and PCode at this animation timestep" &
    " so that it may be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'joined' to a shape file and displayed using another " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GIS application"
        '
        'tbOpenLast
        '
        Me.tbOpenLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenLast.Image = CType(resources.GetObject("tbOpenLast.Image"), System.Drawing.Image)
        Me.tbOpenLast.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbOpenLast.Name = "tbOpenLast"
        Me.tbOpenLast.Size = New System.Drawing.Size(24, 24)
        Me.tbOpenLast.Tag = "Open Last GIS File"
        Me.tbOpenLast.Text = "Last"
        Me.tbOpenLast.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpenLast.ToolTipText = "Open the group of layers and files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "active when you last exited program"
        '
        'tbSepData
        '
        Me.tbSepData.Name = "tbSepData"
        Me.tbSepData.Size = New System.Drawing.Size(6, 27)
        Me.tbSepData.Tag = "Open Separator"
        '
        'tbCopy
        '
        Me.tbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCopy.Image = CType(resources.GetObject("tbCopy.Image"), System.Drawing.Image)
        Me.tbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCopy.Name = "tbCopy"
        Me.tbCopy.Size = New System.Drawing.Size(24, 24)
        Me.tbCopy.Tag = "Copy to Clipboard"
        Me.tbCopy.Text = "Copy"
        Me.tbCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCopy.ToolTipText = "Copy graph image to clipboard"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 27)
        Me.ToolStripSeparator15.Tag = "Copy Separator"
        '
        'tbLayerAdd
        '
        Me.tbLayerAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerAdd.Image = CType(resources.GetObject("tbLayerAdd.Image"), System.Drawing.Image)
        Me.tbLayerAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerAdd.Name = "tbLayerAdd"
        Me.tbLayerAdd.Size = New System.Drawing.Size(24, 24)
        Me.tbLayerAdd.Tag = "Add Layer"
        Me.tbLayerAdd.Text = "Add"
        '
        'tbLayerRemove
        '
        Me.tbLayerRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerRemove.Image = CType(resources.GetObject("tbLayerRemove.Image"), System.Drawing.Image)
        Me.tbLayerRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerRemove.Name = "tbLayerRemove"
        Me.tbLayerRemove.Size = New System.Drawing.Size(24, 24)
        Me.tbLayerRemove.Tag = "Remove Layer"
        Me.tbLayerRemove.Text = "Rem"
        '
        'tbRemoveAll
        '
        Me.tbRemoveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRemoveAll.Image = CType(resources.GetObject("tbRemoveAll.Image"), System.Drawing.Image)
        Me.tbRemoveAll.Name = "tbRemoveAll"
        Me.tbRemoveAll.Size = New System.Drawing.Size(24, 24)
        Me.tbRemoveAll.Tag = "Remove All Layers"
        Me.tbRemoveAll.Text = "Rm All"
        Me.tbRemoveAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbRemoveAll.ToolTipText = "Remove all layers from map"
        Me.tbRemoveAll.Visible = False
        '
        'cboLayerBasemap
        '
        Me.cboLayerBasemap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayerBasemap.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboLayerBasemap.Name = "cboLayerBasemap"
        Me.cboLayerBasemap.Size = New System.Drawing.Size(160, 27)
        Me.cboLayerBasemap.Tag = "Basemap"
        Me.cboLayerBasemap.ToolTipText = "Select the web basemap to add to the map"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 27)
        Me.ToolStripSeparator9.Tag = "Layer Separator"
        '
        'tbLayerTop
        '
        Me.tbLayerTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerTop.Image = CType(resources.GetObject("tbLayerTop.Image"), System.Drawing.Image)
        Me.tbLayerTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerTop.Name = "tbLayerTop"
        Me.tbLayerTop.Size = New System.Drawing.Size(24, 24)
        Me.tbLayerTop.Tag = "Move Layer to Top"
        Me.tbLayerTop.Text = "Top"
        '
        'tbLayerUp
        '
        Me.tbLayerUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerUp.Image = CType(resources.GetObject("tbLayerUp.Image"), System.Drawing.Image)
        Me.tbLayerUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerUp.Name = "tbLayerUp"
        Me.tbLayerUp.Size = New System.Drawing.Size(24, 24)
        Me.tbLayerUp.Tag = "Move Layer Up"
        Me.tbLayerUp.Text = "Up"
        '
        'tbLayerDown
        '
        Me.tbLayerDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerDown.Image = CType(resources.GetObject("tbLayerDown.Image"), System.Drawing.Image)
        Me.tbLayerDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerDown.Name = "tbLayerDown"
        Me.tbLayerDown.Size = New System.Drawing.Size(24, 24)
        Me.tbLayerDown.Tag = "Move Layer Down"
        Me.tbLayerDown.Text = "Down"
        '
        'tbLayerBot
        '
        Me.tbLayerBot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerBot.Image = CType(resources.GetObject("tbLayerBot.Image"), System.Drawing.Image)
        Me.tbLayerBot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerBot.Name = "tbLayerBot"
        Me.tbLayerBot.Size = New System.Drawing.Size(24, 24)
        Me.tbLayerBot.Tag = "Move Layer to Bottom"
        Me.tbLayerBot.Text = "Btm"
        Me.tbLayerBot.ToolTipText = "Bottom"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 27)
        Me.toolStripSeparator.Tag = "Move Separator"
        '
        'tbSelect
        '
        Me.tbSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbSelectByAttribute, Me.tbSelectByXSect, Me.tbSelectByPolyline, Me.tbSelectByLayer, Me.tbSelectByFile, Me.tbSelectSave})
        Me.tbSelect.Image = CType(resources.GetObject("tbSelect.Image"), System.Drawing.Image)
        Me.tbSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelect.Name = "tbSelect"
        Me.tbSelect.Size = New System.Drawing.Size(36, 24)
        Me.tbSelect.Tag = "Select"
        Me.tbSelect.Text = "Sel"
        Me.tbSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSelect.ToolTipText = "Select"
        '
        'tbSelectByAttribute
        '
        Me.tbSelectByAttribute.Image = CType(resources.GetObject("tbSelectByAttribute.Image"), System.Drawing.Image)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
#End Region
End Class
