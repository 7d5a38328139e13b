Partial Class frmGraph
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraph))
        Me.mnuMain = New WRDB.Controls.MenuStripEx
        Me.mnuToolbars = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTbTabs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTbMain = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTbText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTbAnim = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTbStatus = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpenGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveGroupAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpenLast = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileLoadData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveData = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpenTable = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileReplace = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileOpenExternal = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileCalibration = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileImage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileArchive = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileMovie = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePrintSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileRecent = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRefreshSave = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewZoomPrev = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomLimits = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomMode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomB = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomA = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewAnimate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewAnimateSpeed = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnimateSlowest = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnimateSlow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnimateMedium = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnimateFast = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnimateFastest = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnimateTurbo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnimateTurbox2 = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewGridlines = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewLegend = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewStats = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewToolbars = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolbarTabs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolbarMain = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolbarText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolbarAnim = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolbarStatus = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewTabs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabRemoveAllButThis = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabRemoveAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTabRename = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabMove = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabMoveBeg = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabMoveLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabMoveRight = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabMoveEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTabApplyAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDraw = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawArrow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawLine = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawBox = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawEllipse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawTextbox = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDrawColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawWidth = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDrawDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawHideAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawShowAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraph = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphType = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTimeSeries = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphLongitudinal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphDepth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphWidth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphScatter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphHistogram = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphProbability = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphFlowDuration = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTimeRange = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR4Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR12Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR1Dy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR3Dy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR1Wk = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR2Wk = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR1Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR2Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR3Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR6Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR1Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR2Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR3Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR5Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR10Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR20Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR30Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR40Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR50Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR75Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTR100Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphAggregationPeriod = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphAPNone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphAPMinute = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphAPHour = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphAPDay = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphAPWeek = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphAPMonth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphAPYear = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphPlotVersus = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphPlotRM = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphPlotDist = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphPlotSeg = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRMileRange = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM01 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM05 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM10 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM25 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM50 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM75 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM100 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM150 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM250 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphRM500 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphDateTime = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTimeWindow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW0Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW1Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW5Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW15Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW30Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW1Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW2Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW6Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW12Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW1Dy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW3Dy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW1Wk = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW2Wk = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW1Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW3Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW6Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTW1Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTWAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphTWBMD = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGraphIntervals = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsManage = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsBuild = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsBuildSingle = New System.Windows.Forms.ToolStripMenuItem
        Me.sep11 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsBuildMultiSP = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsBuildMultiP = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsBuildCalib = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsAnnotate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsAnnotateTitles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsAnnotateStats = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsAnnotateLimits = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsCalc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCalcConst = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCalcAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCalcSubtract = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCalcMovingAvg = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCalcDailyAvg = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCalcSine = New System.Windows.Forms.ToolStripMenuItem
        Me.sepToolsGIS = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsGIS = New System.Windows.Forms.ToolStripMenuItem
        Me.sep10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsBMDUtil = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelpWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpEMail = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelpUpdates = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tbMain = New WRDB.Controls.ToolStripEx
        Me.tbNewGroup = New System.Windows.Forms.ToolStripButton
        Me.tbOpenGroup = New System.Windows.Forms.ToolStripButton
        Me.tbSave = New System.Windows.Forms.ToolStripButton
        Me.tbSaveAs = New System.Windows.Forms.ToolStripButton
        Me.tbOpenLast = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbOpen = New System.Windows.Forms.ToolStripButton
        Me.tbClose = New System.Windows.Forms.ToolStripButton
        Me.tbReplace = New System.Windows.Forms.ToolStripButton
        Me.tbExtData = New System.Windows.Forms.ToolStripButton
        Me.tbCalib = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tbCopy = New System.Windows.Forms.ToolStripButton
        Me.tbPaste = New System.Windows.Forms.ToolStripButton
        Me.tbRefresh = New System.Windows.Forms.ToolStripSplitButton
        Me.tbRefreshAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRefreshSave = New System.Windows.Forms.ToolStripMenuItem
        Me.tbImage = New System.Windows.Forms.ToolStripButton
        Me.tbExcel = New System.Windows.Forms.ToolStripButton
        Me.tbMovie = New System.Windows.Forms.ToolStripButton
        Me.tbArchive = New System.Windows.Forms.ToolStripButton
        Me.tbPageSetup = New System.Windows.Forms.ToolStripButton
        Me.tbPrint = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tbStats = New System.Windows.Forms.ToolStripButton
        Me.tbZoomPrev = New System.Windows.Forms.ToolStripButton
        Me.tbZoomLimits = New System.Windows.Forms.ToolStripButton
        Me.tbZoomAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tbSeries = New System.Windows.Forms.ToolStripButton
        Me.tbOptions = New System.Windows.Forms.ToolStripButton
        Me.tbBuild = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbBuildSingle = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator
        Me.tbBuildMultiSP = New System.Windows.Forms.ToolStripMenuItem
        Me.tbBuildMultiP = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        Me.tbBuildCalib = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tbDraw = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbDrawArrow = New System.Windows.Forms.ToolStripMenuItem
        Me.tbDrawLine = New System.Windows.Forms.ToolStripMenuItem
        Me.tbDrawBox = New System.Windows.Forms.ToolStripMenuItem
        Me.tbDrawEllipse = New System.Windows.Forms.ToolStripMenuItem
        Me.tbDrawTextbox = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator
        Me.tbDrawColor = New System.Windows.Forms.ToolStripMenuItem
        Me.tbDrawWidth = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.tbDrawDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tbDrawHideAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tbDrawShowAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tbGridlines = New System.Windows.Forms.ToolStripButton
        Me.tbLegend = New System.Windows.Forms.ToolStripButton
        Me.tbTable = New System.Windows.Forms.ToolStripButton
        Me.tbGIS = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tbGraphType = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbGraphTimeSeries = New System.Windows.Forms.ToolStripMenuItem
        Me.tbGraphLongitudinal = New System.Windows.Forms.ToolStripMenuItem
        Me.tbGraphDepth = New System.Windows.Forms.ToolStripMenuItem
        Me.tbGraphWidth = New System.Windows.Forms.ToolStripMenuItem
        Me.tbGraphScatter = New System.Windows.Forms.ToolStripMenuItem
        Me.tbGraphHistogram = New System.Windows.Forms.ToolStripMenuItem
        Me.tbGraphProbability = New System.Windows.Forms.ToolStripMenuItem
        Me.tbGraphFlowDuration = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbTimeRange4Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange12Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange1Dy = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange3Dy = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange1Wk = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange2Wk = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange1Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange2Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange3Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange6Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange1Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange2Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange3Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange5Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange10Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange20Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange30Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange40Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange50Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange75Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeRange100Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbPlotVersus = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbPlotVsRM = New System.Windows.Forms.ToolStripMenuItem
        Me.tbPlotVsDist = New System.Windows.Forms.ToolStripMenuItem
        Me.tbPlotVsSeg = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbRMileRange01 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange05 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange2 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange5 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange10 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange25 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange50 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange75 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange100 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange150 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange250 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbRMileRange500 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbDateTime = New System.Windows.Forms.ToolStripButton
        Me.tbTimeWindow = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbTimeWindow0Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow1Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow5Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow15Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow30Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow1Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow2Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow6Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow12Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow1Dy = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow3Dy = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow1Wk = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow2Wk = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow1Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow3Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow6Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindow1Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindowAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tbTimeWindowBMD = New System.Windows.Forms.ToolStripMenuItem
        Me.tbAggregationPeriod = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbAggregationPeriodNone = New System.Windows.Forms.ToolStripMenuItem
        Me.tbAggregationPeriod1Mn = New System.Windows.Forms.ToolStripMenuItem
        Me.tbAggregationPeriod1Hr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbAggregationPeriod1Dy = New System.Windows.Forms.ToolStripMenuItem
        Me.tbAggregationPeriod1Wk = New System.Windows.Forms.ToolStripMenuItem
        Me.tbAggregationPeriod1Mo = New System.Windows.Forms.ToolStripMenuItem
        Me.tbAggregationPeriod1Yr = New System.Windows.Forms.ToolStripMenuItem
        Me.tbIntervals = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tbHelp = New System.Windows.Forms.ToolStripButton
        Me.tbWhatsThis = New System.Windows.Forms.ToolStripButton
        Me.tbTabs = New System.Windows.Forms.ToolStripDropDownButton
        Me.statusMain = New System.Windows.Forms.StatusStrip
        Me.StatusText = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.StatusCancel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ilTabGraph = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuTabGraph = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTabGraphAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabGraphDuplicate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabGraphRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabGraphRemoveAllButThis = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabGraphRemoveAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTabGraphRename = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabGraphMove = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabGraphMoveBeg = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabGraphMoveLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabGraphMoveRight = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTabGraphMoveEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTabGraphApplyAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tbAnim = New WRDB.Controls.ToolStripEx
        Me.tbAnimClose = New System.Windows.Forms.ToolStripButton
        Me.tbAnimMovie = New System.Windows.Forms.ToolStripButton
        Me.tbAnimSpeed = New System.Windows.Forms.ToolStripDropDownButton
        Me.SlowestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SlowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MediumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FastestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem53 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem54 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbAnimEnd = New System.Windows.Forms.ToolStripButton
        Me.tbAnimNext = New System.Windows.Forms.ToolStripButton
        Me.tbAnimPlay = New System.Windows.Forms.ToolStripButton
        Me.tbAnimPause = New System.Windows.Forms.ToolStripButton
        Me.tbAnimPrev = New System.Windows.Forms.ToolStripButton
        Me.tbAnimBeg = New System.Windows.Forms.ToolStripButton
        Me.trkAnim = New System.Windows.Forms.TrackBar
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.splitMain = New WRDB.Controls.CollapsibleSplitter
        Me.TabGraph = New WRDB.Controls.TabControlEx
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.tabProperties = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.splitProperties = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lstSeries = New System.Windows.Forms.CheckedListBox
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnManage = New System.Windows.Forms.Button
        Me.pgSeries = New System.Windows.Forms.PropertyGrid
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.pgGraphOptions = New System.Windows.Forms.PropertyGrid
        Me.Axes = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboAxis = New System.Windows.Forms.ComboBox
        Me.cboAxisIndex = New System.Windows.Forms.ComboBox
        Me.pgAxes = New System.Windows.Forms.PropertyGrid
        Me.tblAnim = New System.Windows.Forms.TableLayoutPanel
        Me.mnuMain.SuspendLayout()
        Me.mnuToolbars.SuspendLayout()
        Me.tbMain.SuspendLayout()
        Me.statusMain.SuspendLayout()
        Me.mnuTabGraph.SuspendLayout()
        Me.tbAnim.SuspendLayout()
        CType(Me.trkAnim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitMain.Panel1.SuspendLayout()
        Me.splitMain.Panel2.SuspendLayout()
        Me.splitMain.SuspendLayout()
        Me.TabGraph.SuspendLayout()
        Me.tabProperties.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.splitProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitProperties.Panel1.SuspendLayout()
        Me.splitProperties.Panel2.SuspendLayout()
        Me.splitProperties.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Axes.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tblAnim.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.ClickThrough = True
        Me.mnuMain.ContextMenuStrip = Me.mnuToolbars
        Me.mnuMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuDraw, Me.mnuGraph, Me.mnuTools, Me.mnuHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(600, 24)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MainMenu"
        '
        'mnuToolbars
        '
        Me.mnuToolbars.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuToolbars.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTbTabs, Me.mnuTbMain, Me.mnuTbText, Me.mnuTbAnim, Me.mnuTbStatus, Me.ToolStripSeparator10, Me.mnuCustomize})
        Me.mnuToolbars.Name = "mnuToolbars"
        Me.mnuToolbars.Size = New System.Drawing.Size(217, 166)
        Me.mnuToolbars.Text = "Toolbar Visibility"
        '
        'mnuTbTabs
        '
        Me.mnuTbTabs.Checked = True
        Me.mnuTbTabs.CheckOnClick = True
        Me.mnuTbTabs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbTabs.Name = "mnuTbTabs"
        Me.mnuTbTabs.Size = New System.Drawing.Size(216, 26)
        Me.mnuTbTabs.Text = "&Graph Tabs"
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
        'mnuTbAnim
        '
        Me.mnuTbAnim.Checked = True
        Me.mnuTbAnim.CheckOnClick = True
        Me.mnuTbAnim.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbAnim.Name = "mnuTbAnim"
        Me.mnuTbAnim.Size = New System.Drawing.Size(216, 26)
        Me.mnuTbAnim.Text = "&Animation"
        '
        'mnuTbStatus
        '
        Me.mnuTbStatus.Checked = True
        Me.mnuTbStatus.CheckOnClick = True
        Me.mnuTbStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbStatus.Name = "mnuTbStatus"
        Me.mnuTbStatus.Size = New System.Drawing.Size(216, 26)
        Me.mnuTbStatus.Text = "&Status Bar"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(213, 6)
        '
        'mnuCustomize
        '
        Me.mnuCustomize.Image = CType(resources.GetObject("mnuCustomize.Image"), System.Drawing.Image)
        Me.mnuCustomize.Name = "mnuCustomize"
        Me.mnuCustomize.Size = New System.Drawing.Size(216, 26)
        Me.mnuCustomize.Text = "&Customize Main Toolbar..."
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpenGroup, Me.mnuFileSaveGroup, Me.mnuFileSaveGroupAs, Me.mnuFileOpenLast, Me.mnuFileLoadData, Me.mnuFileSaveData, Me.Sep1, Me.mnuFileData, Me.Sep2, Me.mnuFileExcel, Me.mnuFileImage, Me.mnuFileArchive, Me.mnuFileMovie, Me.ToolStripSeparator16, Me.mnuFilePrintSetup, Me.mnuFilePrint, Me.Sep3, Me.mnuFileRecent, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        Me.mnuFile.ToolTipText = "Open, save, and print data and graph"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = CType(resources.GetObject("mnuFileNew.Image"), System.Drawing.Image)
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileNew.Text = "&New Graph..."
        Me.mnuFileNew.ToolTipText = "Close all files and tables and clear all tabs, then create a new graph optionall" & _
            "y based on a previously saved template file"
        '
        'mnuFileOpenGroup
        '
        Me.mnuFileOpenGroup.Image = CType(resources.GetObject("mnuFileOpenGroup.Image"), System.Drawing.Image)
        Me.mnuFileOpenGroup.Name = "mnuFileOpenGroup"
        Me.mnuFileOpenGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpenGroup.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileOpenGroup.Text = "&Open Graph File..."
        Me.mnuFileOpenGroup.ToolTipText = "Open graph file that describes the data files/tables," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "graph tabs, an" & _
            "d and series that were previously saved; " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can also be used to" & _
            " open additional data files or tables"
        '
        'mnuFileSaveGroup
        '
        Me.mnuFileSaveGroup.Image = CType(resources.GetObject("mnuFileSaveGroup.Image"), System.Drawing.Image)
        Me.mnuFileSaveGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileSaveGroup.Name = "mnuFileSaveGroup"
        Me.mnuFileSaveGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSaveGroup.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileSaveGroup.Text = "&Save Graph File"
        Me.mnuFileSaveGroup.ToolTipText = "Save active data files/tables, graph tabs, and series to the previously named Gr" & _
            "aph file"
        '
        'mnuFileSaveGroupAs
        '
        Me.mnuFileSaveGroupAs.Image = CType(resources.GetObject("mnuFileSaveGroupAs.Image"), System.Drawing.Image)
        Me.mnuFileSaveGroupAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileSaveGroupAs.Name = "mnuFileSaveGroupAs"
        Me.mnuFileSaveGroupAs.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuFileSaveGroupAs.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileSaveGroupAs.Text = "Save Graph &As..."
        Me.mnuFileSaveGroupAs.ToolTipText = "Save active data files/tables, graph tabs, and series to a new Graph file"
        '
        'mnuFileOpenLast
        '
        Me.mnuFileOpenLast.Image = CType(resources.GetObject("mnuFileOpenLast.Image"), System.Drawing.Image)
        Me.mnuFileOpenLast.Name = "mnuFileOpenLast"
        Me.mnuFileOpenLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuFileOpenLast.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileOpenLast.Text = "Open &Last Graph"
        Me.mnuFileOpenLast.ToolTipText = "Open the group of files, tabs, and series " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "active when you last exited" & _
            " program"
        '
        'mnuFileLoadData
        '
        Me.mnuFileLoadData.Name = "mnuFileLoadData"
        Me.mnuFileLoadData.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileLoadData.Text = "Load Graph Data"
        Me.mnuFileLoadData.Visible = False
        '
        'mnuFileSaveData
        '
        Me.mnuFileSaveData.Name = "mnuFileSaveData"
        Me.mnuFileSaveData.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileSaveData.Text = "Save Graph Data"
        Me.mnuFileSaveData.Visible = False
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileData
        '
        Me.mnuFileData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpen, Me.mnuFileOpenTable, Me.mnuFileClose, Me.mnuFileReplace, Me.ToolStripSeparator18, Me.mnuFileOpenExternal, Me.ToolStripSeparator19, Me.mnuFileCalibration})
        Me.mnuFileData.Image = CType(resources.GetObject("mnuFileData.Image"), System.Drawing.Image)
        Me.mnuFileData.Name = "mnuFileData"
        Me.mnuFileData.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileData.Text = "&Data Files && Tables"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = CType(resources.GetObject("mnuFileOpen.Image"), System.Drawing.Image)
        Me.mnuFileOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(234, 22)
        Me.mnuFileOpen.Text = "Open Data &File..."
        Me.mnuFileOpen.ToolTipText = "Open another data file (.bmd,.db, .dbf,.txt,.csv) that contains data to be plotte" & _
            "d"
        '
        'mnuFileOpenTable
        '
        Me.mnuFileOpenTable.Image = CType(resources.GetObject("mnuFileOpenTable.Image"), System.Drawing.Image)
        Me.mnuFileOpenTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileOpenTable.Name = "mnuFileOpenTable"
        Me.mnuFileOpenTable.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuFileOpenTable.Size = New System.Drawing.Size(234, 22)
        Me.mnuFileOpenTable.Text = "Open Data &Table..."
        Me.mnuFileOpenTable.ToolTipText = "Open another WRDB or other table or data file (.mdb,.xls*,.fdb,.sdb,.sdf) using a" & _
            "dvanced form"
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Image = CType(resources.GetObject("mnuFileClose.Image"), System.Drawing.Image)
        Me.mnuFileClose.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(234, 22)
        Me.mnuFileClose.Text = "&Close Data Tables..."
        Me.mnuFileClose.ToolTipText = "Select data files/tables to close"
        '
        'mnuFileReplace
        '
        Me.mnuFileReplace.Image = CType(resources.GetObject("mnuFileReplace.Image"), System.Drawing.Image)
        Me.mnuFileReplace.Name = "mnuFileReplace"
        Me.mnuFileReplace.Size = New System.Drawing.Size(234, 22)
        Me.mnuFileReplace.Text = "&Replace Data Table..."
        Me.mnuFileReplace.ToolTipText = "Replace an open data table without redefining series"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(231, 6)
        '
        'mnuFileOpenExternal
        '
        Me.mnuFileOpenExternal.Image = CType(resources.GetObject("mnuFileOpenExternal.Image"), System.Drawing.Image)
        Me.mnuFileOpenExternal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileOpenExternal.Name = "mnuFileOpenExternal"
        Me.mnuFileOpenExternal.Size = New System.Drawing.Size(234, 22)
        Me.mnuFileOpenExternal.Text = "Manage &External Databases..."
        Me.mnuFileOpenExternal.ToolTipText = "Manage database connections to external tables"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(231, 6)
        '
        'mnuFileCalibration
        '
        Me.mnuFileCalibration.Image = CType(resources.GetObject("mnuFileCalibration.Image"), System.Drawing.Image)
        Me.mnuFileCalibration.Name = "mnuFileCalibration"
        Me.mnuFileCalibration.Size = New System.Drawing.Size(234, 22)
        Me.mnuFileCalibration.Text = "&Manage Calibration Datasets..."
        Me.mnuFileCalibration.ToolTipText = "Open Calibration Dataset Manager form"
        '
        'Sep2
        '
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileExcel
        '
        Me.mnuFileExcel.Image = CType(resources.GetObject("mnuFileExcel.Image"), System.Drawing.Image)
        Me.mnuFileExcel.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileExcel.Name = "mnuFileExcel"
        Me.mnuFileExcel.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuFileExcel.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileExcel.Text = "Send to E&xcel..."
        Me.mnuFileExcel.ToolTipText = "Start up Microsoft Excel and create a new document containing the current data an" & _
            "d graph"
        '
        'mnuFileImage
        '
        Me.mnuFileImage.Image = CType(resources.GetObject("mnuFileImage.Image"), System.Drawing.Image)
        Me.mnuFileImage.Name = "mnuFileImage"
        Me.mnuFileImage.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileImage.Text = "Send &Image to..."
        Me.mnuFileImage.ToolTipText = resources.GetString("mnuFileImage.ToolTipText")
        '
        'mnuFileArchive
        '
        Me.mnuFileArchive.Image = CType(resources.GetObject("mnuFileArchive.Image"), System.Drawing.Image)
        Me.mnuFileArchive.Name = "mnuFileArchive"
        Me.mnuFileArchive.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileArchive.Text = "Send to Arc&hive..."
        Me.mnuFileArchive.ToolTipText = "Send the graph file and all associated data files to an archive (zip) file"
        '
        'mnuFileMovie
        '
        Me.mnuFileMovie.Image = CType(resources.GetObject("mnuFileMovie.Image"), System.Drawing.Image)
        Me.mnuFileMovie.Name = "mnuFileMovie"
        Me.mnuFileMovie.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileMovie.Text = "Save &Movie..."
        Me.mnuFileMovie.ToolTipText = "Save as an AVI animation that can be played on any computer;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the time step will" & _
            " automatically step through each time step" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and snapshots will be comp" & _
            "iled to form the movie." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFilePrintSetup
        '
        Me.mnuFilePrintSetup.Image = CType(resources.GetObject("mnuFilePrintSetup.Image"), System.Drawing.Image)
        Me.mnuFilePrintSetup.Name = "mnuFilePrintSetup"
        Me.mnuFilePrintSetup.Size = New System.Drawing.Size(211, 22)
        Me.mnuFilePrintSetup.Text = "Page Se&tup..."
        Me.mnuFilePrintSetup.ToolTipText = "Specify printer and page settings"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = CType(resources.GetObject("mnuFilePrint.Image"), System.Drawing.Image)
        Me.mnuFilePrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(211, 22)
        Me.mnuFilePrint.Text = "&Print Graph"
        Me.mnuFilePrint.ToolTipText = "Print this graph to a specified printer"
        '
        'Sep3
        '
        Me.Sep3.Name = "Sep3"
        Me.Sep3.Size = New System.Drawing.Size(208, 6)
        '
        'mnuFileRecent
        '
        Me.mnuFileRecent.Image = CType(resources.GetObject("mnuFileRecent.Image"), System.Drawing.Image)
        Me.mnuFileRecent.Name = "mnuFileRecent"
        Me.mnuFileRecent.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileRecent.Text = "R&ecent Files"
        Me.mnuFileRecent.ToolTipText = "Display recently used tables and files"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Image = CType(resources.GetObject("mnuFileExit.Image"), System.Drawing.Image)
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(211, 22)
        Me.mnuFileExit.Text = "E&xit WRDB Graph"
        Me.mnuFileExit.ToolTipText = "Exit application"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewRefresh, Me.mnuViewRefreshSave, Me.Sep4, Me.mnuViewZoomPrev, Me.mnuViewZoomLimits, Me.mnuViewZoomAll, Me.mnuViewZoomMode, Me.Sep5, Me.mnuViewAnimate, Me.mnuViewAnimateSpeed, Me.Sep6, Me.mnuViewGridlines, Me.mnuViewLegend, Me.mnuViewData, Me.mnuViewStats, Me.ToolStripSeparator8, Me.mnuViewProperties, Me.mnuViewToolbars, Me.mnuViewTabs, Me.ToolStripSeparator25, Me.mnuViewCopy})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "&View"
        Me.mnuView.ToolTipText = "Control view properties"
        '
        'mnuViewRefresh
        '
        Me.mnuViewRefresh.Image = CType(resources.GetObject("mnuViewRefresh.Image"), System.Drawing.Image)
        Me.mnuViewRefresh.Name = "mnuViewRefresh"
        Me.mnuViewRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuViewRefresh.Size = New System.Drawing.Size(227, 22)
        Me.mnuViewRefresh.Text = "&Refresh All Data"
        Me.mnuViewRefresh.ToolTipText = "Refresh all graph tabs using updated data in tables"
        '
        'mnuViewRefreshSave
        '
        Me.mnuViewRefreshSave.Image = CType(resources.GetObject("mnuViewRefreshSave.Image"), System.Drawing.Image)
        Me.mnuViewRefreshSave.Name = "mnuViewRefreshSave"
        Me.mnuViewRefreshSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.mnuViewRefreshSave.Size = New System.Drawing.Size(227, 22)
        Me.mnuViewRefreshSave.Text = "Re&fresh (Save Prior)"
        Me.mnuViewRefreshSave.ToolTipText = "Refresh all graph tabs using updated data in tables " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(but duplicate existing s" & _
            "eries first so changes can be seen)"
        '
        'Sep4
        '
        Me.Sep4.Name = "Sep4"
        Me.Sep4.Size = New System.Drawing.Size(224, 6)
        '
        'mnuViewZoomPrev
        '
        Me.mnuViewZoomPrev.Image = CType(resources.GetObject("mnuViewZoomPrev.Image"), System.Drawing.Image)
        Me.mnuViewZoomPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuViewZoomPrev.Name = "mnuViewZoomPrev"
        Me.mnuViewZoomPrev.Size = New System.Drawing.Size(227, 22)
        Me.mnuViewZoomPrev.Text = "&Zoom Previous"
        Me.mnuViewZoomPrev.ToolTipText = "Redraw graph at previous extents"
        '
        'mnuViewZoomLimits
        '
        Me.mnuViewZoomLimits.Image = CType(resources.GetObject("mnuViewZoomLimits.Image"), System.Drawing.Image)
        Me.mnuViewZoomLimits.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuViewZoomLimits.Name = "mnuViewZoomLimits"
        Me.mnuViewZoomLimits.Size = New System.Drawing.Size(227, 22)
        Me.mnuViewZoomLimits.Text = "Zoo&m Limits"
        Me.mnuViewZoomLimits.ToolTipText = "Redraw graph and set each axis limit to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the last manually set min/max va" & _
            "lues"
        '
        'mnuViewZoomAll
        '
        Me.mnuViewZoomAll.Image = CType(resources.GetObject("mnuViewZoomAll.Image"), System.Drawing.Image)
        Me.mnuViewZoomAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuViewZoomAll.Name = "mnuViewZoomAll"
        Me.mnuViewZoomAll.Size = New System.Drawing.Size(227, 22)
        Me.mnuViewZoomAll.Text = "Z&oom All"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
