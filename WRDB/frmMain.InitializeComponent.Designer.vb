Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.mnuMain = New WRDB.Controls.MenuStripEx()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileWorkspace = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepWorkspace = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileNewProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePrefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileLogin = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileNewWorking = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenWorking = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileOpenAlternate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenExternal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDisplayTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileGIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileGISAnimate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepDisplay = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileMgmt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtProjectStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMgmtChangeSchema = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMgmtDashboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMgmtProjectBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtProjectRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtProjectRestoreSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMgmtScheduleImports = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtSupportImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtSupportCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtProjectCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserConfigure = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserDisable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUserReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUserMsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUserClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExplore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBMDUtil = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepExplore = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrintSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsAddIns = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecentProjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRecentTables = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditBrowser = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDropdowns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAppendRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDeleteRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepGrid = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditFilterClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditResetOwner = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCount = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepBackup = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditAppendRecord2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDataEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepPaste = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepDelete = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditTimeSeries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepTimeSeries = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditJournal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepOwner = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportLSPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportSaved = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportSavedAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportSavedCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportSavedEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportSavedDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditAppend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepAppend = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcAgg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcTSI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcWQI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcLSI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcBMWP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcMetals = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcSynth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcMissing = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepValidate = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditValidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditTransfer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAllTbl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectRng = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAdv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectSQL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAIQuery = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectSaved = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSummarize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptStaPCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptPCodeSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCCodePCodeSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptDepth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptPCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCCodeRCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCCodePCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSepStats = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptExcursions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCompStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptAvail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSortSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSortPCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSortCCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSortDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSortHeading = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptScreenLab = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptScreenCrit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptScreenOutliers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptACPQA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptACPIon = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptACPSCondCl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptACPAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptACPIonSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptACPIonSeqPct = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptACPProgress = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptSaved = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptRB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptRBAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptRBCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptRBEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptRBDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptPython = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptPyAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptPyCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptPyEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptPyDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptPowerBI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphSepTS = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphLong = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphDepth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphSepProfile = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphScatter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphFreq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphProb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphEmpty = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphSaved = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGISPnts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGISGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGISBoth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGISStations = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGISEmpty = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGISOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSavedMaps = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMapAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMapCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMapEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMapDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportJoin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportMultFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportLSPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportSaved = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAIChat = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAIImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAIQuery = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAISaved = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAIReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAIReportBuilder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAIPython = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAIGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAIMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAIExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAIView = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAIConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAIPrompts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMacro = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMacroRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMacroEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMacroDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMacroSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowClose1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowCloseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWindowCascade = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowTileHoriz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowTileVert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWindowArrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowSepList = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpGettingStarted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpReportBuilder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpPowerBI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpTechSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpEMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbMain = New WRDB.Controls.ToolStripEx()
        Me.mnuToolbar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCustomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbFileNewProject = New System.Windows.Forms.ToolStripButton()
        Me.tbFileOpenProject = New System.Windows.Forms.ToolStripButton()
        Me.tbFilePrefs = New System.Windows.Forms.ToolStripButton()
        Me.tbFileExplore = New System.Windows.Forms.ToolStripButton()
        Me.tbFileLogin = New System.Windows.Forms.ToolStripButton()
        Me.tbSepExplore = New System.Windows.Forms.ToolStripSeparator()
        Me.tbFileNewWorking = New System.Windows.Forms.ToolStripButton()
        Me.tbFileOpenWorking = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbFileOpenMaster = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbFileOpenAlternate = New System.Windows.Forms.ToolStripButton()
        Me.tbFileOpenSupport = New System.Windows.Forms.ToolStripButton()
        Me.tbFilePrintSetup = New System.Windows.Forms.ToolStripButton()
        Me.tbFilePrint = New System.Windows.Forms.ToolStripButton()
        Me.tbFileOpenExternal = New System.Windows.Forms.ToolStripButton()
        Me.tbSepOpenSupport = New System.Windows.Forms.ToolStripSeparator()
        Me.tbEditGrid = New System.Windows.Forms.ToolStripButton()
        Me.tbEditBackup = New System.Windows.Forms.ToolStripButton()
        Me.tbEditRestore = New System.Windows.Forms.ToolStripButton()
        Me.tbEditDataEntry = New System.Windows.Forms.ToolStripButton()
        Me.tbEditCopy = New System.Windows.Forms.ToolStripButton()
        Me.tbEditPaste = New System.Windows.Forms.ToolStripButton()
        Me.tbImportFile = New System.Windows.Forms.ToolStripButton()
        Me.tbImportData = New System.Windows.Forms.ToolStripButton()
        Me.tbImportDown = New System.Windows.Forms.ToolStripButton()
        Me.tbEditAppend = New System.Windows.Forms.ToolStripButton()
        Me.tbEditChange = New System.Windows.Forms.ToolStripButton()
        Me.tbEditTimeSeries = New System.Windows.Forms.ToolStripButton()
        Me.tbEditDelete = New System.Windows.Forms.ToolStripButton()
        Me.tbEditDeleteAll = New System.Windows.Forms.ToolStripButton()
        Me.tbEditValidate = New System.Windows.Forms.ToolStripButton()
        Me.tbEditTransfer = New System.Windows.Forms.ToolStripButton()
        Me.tbSepAppend = New System.Windows.Forms.ToolStripSeparator()
        Me.tbCalcNew = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcAgg = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcDO = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcLoad = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcTSI = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcWQI = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcLSI = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcBMWP = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcFlow = New System.Windows.Forms.ToolStripButton()
        Me.tbSepCalc = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectAllTbl = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectRng = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectAdv = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectSQL = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectAI = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectSaved = New System.Windows.Forms.ToolStripComboBox()
        Me.tbRptSaved = New System.Windows.Forms.ToolStripComboBox()
        Me.tbSavedRBRpt = New System.Windows.Forms.ToolStripComboBox()
        Me.tbSelectDisplay = New System.Windows.Forms.ToolStripButton()
        Me.tbSepSelect = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRptSP = New System.Windows.Forms.ToolStripButton()
        Me.tbRptPS = New System.Windows.Forms.ToolStripButton()
        Me.tbRptCPS = New System.Windows.Forms.ToolStripButton()
        Me.tbRptS = New System.Windows.Forms.ToolStripButton()
        Me.tbRptP = New System.Windows.Forms.ToolStripButton()
        Me.tbRptCR = New System.Windows.Forms.ToolStripButton()
        Me.tbRptStats = New System.Windows.Forms.ToolStripButton()
        Me.tbSortSta = New System.Windows.Forms.ToolStripButton()
        Me.tbSortPCode = New System.Windows.Forms.ToolStripButton()
        Me.tbSortCCode = New System.Windows.Forms.ToolStripButton()
        Me.tbSortDate = New System.Windows.Forms.ToolStripButton()
        Me.tbSepRpt = New System.Windows.Forms.ToolStripSeparator()
        Me.tbFileGraph = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphTime = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphLong = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphDepth = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphScatter = New System.Windows.Forms.ToolStripButton()
        Me.tbSepGraph = New System.Windows.Forms.ToolStripSeparator()
        Me.tbGIS = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbGISPnts = New System.Windows.Forms.ToolStripButton()
        Me.tbGISGrid = New System.Windows.Forms.ToolStripButton()
        Me.tbGISBoth = New System.Windows.Forms.ToolStripButton()
        Me.tbSepGIS = New System.Windows.Forms.ToolStripSeparator()
        Me.tbExportFile = New System.Windows.Forms.ToolStripButton()
        Me.tbSaveTable = New System.Windows.Forms.ToolStripButton()
        Me.tbSepOutput = New System.Windows.Forms.ToolStripSeparator()
        Me.tbMacroRecord = New System.Windows.Forms.ToolStripButton()
        Me.tbSepMacro = New System.Windows.Forms.ToolStripSeparator()
        Me.tbHelpContents = New System.Windows.Forms.ToolStripButton()
        Me.tbHelpWhatsThis = New System.Windows.Forms.ToolStripButton()
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.StatusTextOverall = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusCancel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusProgressOverall = New System.Windows.Forms.ToolStripProgressBar()
        Me.StatusProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.mnuMain.SuspendLayout()
        Me.tbMain.SuspendLayout()
        Me.mnuToolbar.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.AllowMerge = False
        Me.mnuMain.ClickThrough = True
        Me.HelpProvider.SetHelpString(Me.mnuMain, "This is the main containing all commands. Hover your mouse over each item to show" &
        " a tooltip.")
        Me.mnuMain.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuSelect, Me.mnuReport, Me.mnuGraph, Me.mnuGIS, Me.mnuSave, Me.mnuAI, Me.mnuMacro, Me.mnuWindow, Me.mnuHelp})
        Me.mnuMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.MdiWindowListItem = Me.mnuWindow
        Me.mnuMain.Name = "mnuMain"
        Me.HelpProvider.SetShowHelp(Me.mnuMain, True)
        Me.mnuMain.Size = New System.Drawing.Size(762, 23)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileWorkspace, Me.mnuFileSepWorkspace, Me.mnuFileNewProject, Me.mnuFileOpenProject, Me.mnuFilePrefs, Me.mnuFileLogin, Me.ToolStripSeparator7, Me.mnuFileNewWorking, Me.mnuFileOpenWorking, Me.mnuFileOpenMaster, Me.mnuFileOpenSupport, Me.ToolStripSeparator21, Me.mnuFileOpenAlternate, Me.mnuFileOpenExternal, Me.mnuFileDisplayTools, Me.mnuFileSepDisplay, Me.mnuFileMgmt, Me.mnuFileUser, Me.mnuFileExplore, Me.mnuFileBMDUtil, Me.mnuFileSepExplore, Me.mnuFilePrintSetup, Me.mnuFilePrint, Me.ToolStripMenuItem2, Me.mnuToolsAddIns, Me.ToolStripSeparator11, Me.mnuFileRecentProjects, Me.mnuFileRecentTables, Me.ToolStripSeparator15, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 19)
        Me.mnuFile.Text = "&File"
        Me.mnuFile.ToolTipText = "Manage Projects and project tables"
        '
        'mnuFileWorkspace
        '
        Me.mnuFileWorkspace.Image = CType(resources.GetObject("mnuFileWorkspace.Image"), System.Drawing.Image)
        Me.mnuFileWorkspace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileWorkspace.Name = "mnuFileWorkspace"
        Me.mnuFileWorkspace.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileWorkspace.Text = "Select Project &Workspace..."
        Me.mnuFileWorkspace.ToolTipText = "Browse to the desired Project Workspace (WRDB.ini file containing project configu" &
    "rations)"
        '
        'mnuFileSepWorkspace
        '
        Me.mnuFileSepWorkspace.Name = "mnuFileSepWorkspace"
        Me.mnuFileSepWorkspace.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFileNewProject
        '
        Me.mnuFileNewProject.Image = CType(resources.GetObject("mnuFileNewProject.Image"), System.Drawing.Image)
        Me.mnuFileNewProject.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileNewProject.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileNewProject.Name = "mnuFileNewProject"
        Me.mnuFileNewProject.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileNewProject.Text = "Ne&w Project..."
        Me.mnuFileNewProject.ToolTipText = "Create a new Project"
        '
        'mnuFileOpenProject
        '
        Me.mnuFileOpenProject.Image = CType(resources.GetObject("mnuFileOpenProject.Image"), System.Drawing.Image)
        Me.mnuFileOpenProject.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenProject.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenProject.Name = "mnuFileOpenProject"
        Me.mnuFileOpenProject.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFileOpenProject.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenProject.Text = "Open &Project..."
        Me.mnuFileOpenProject.ToolTipText = "Open an existing Project"
        '
        'mnuFilePrefs
        '
        Me.mnuFilePrefs.Image = CType(resources.GetObject("mnuFilePrefs.Image"), System.Drawing.Image)
        Me.mnuFilePrefs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFilePrefs.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFilePrefs.Name = "mnuFilePrefs"
        Me.mnuFilePrefs.Size = New System.Drawing.Size(238, 22)
        Me.mnuFilePrefs.Text = "P&references..."
        Me.mnuFilePrefs.ToolTipText = "Configure Project and application preferences"
        '
        'mnuFileLogin
        '
        Me.mnuFileLogin.Image = CType(resources.GetObject("mnuFileLogin.Image"), System.Drawing.Image)
        Me.mnuFileLogin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileLogin.Name = "mnuFileLogin"
        Me.mnuFileLogin.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuFileLogin.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileLogin.Text = "&Login as Supervisor"
        Me.mnuFileLogin.ToolTipText = "Enable/disable Supervisor mode"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFileNewWorking
        '
        Me.mnuFileNewWorking.Image = CType(resources.GetObject("mnuFileNewWorking.Image"), System.Drawing.Image)
        Me.mnuFileNewWorking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileNewWorking.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileNewWorking.Name = "mnuFileNewWorking"
        Me.mnuFileNewWorking.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNewWorking.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileNewWorking.Text = "&New Working Table..."
        Me.mnuFileNewWorking.ToolTipText = "Create a new empty Working table"
        '
        'mnuFileOpenWorking
        '
        Me.mnuFileOpenWorking.Image = CType(resources.GetObject("mnuFileOpenWorking.Image"), System.Drawing.Image)
        Me.mnuFileOpenWorking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenWorking.Name = "mnuFileOpenWorking"
        Me.mnuFileOpenWorking.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpenWorking.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenWorking.Text = "&Open Working Table..."
        Me.mnuFileOpenWorking.ToolTipText = "Open an existing Working table"
        '
        'mnuFileOpenMaster
        '
        Me.mnuFileOpenMaster.Image = CType(resources.GetObject("mnuFileOpenMaster.Image"), System.Drawing.Image)
        Me.mnuFileOpenMaster.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenMaster.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuFileOpenMaster.Name = "mnuFileOpenMaster"
        Me.mnuFileOpenMaster.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuFileOpenMaster.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenMaster.Text = "Open &Master Table..."
        Me.mnuFileOpenMaster.ToolTipText = "Open a Master table"
        '
        'mnuFileOpenSupport
        '
        Me.mnuFileOpenSupport.Image = CType(resources.GetObject("mnuFileOpenSupport.Image"), System.Drawing.Image)
        Me.mnuFileOpenSupport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenSupport.Name = "mnuFileOpenSupport"
        Me.mnuFileOpenSupport.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenSupport.Text = "Open &Support Tables"
        Me.mnuFileOpenSupport.ToolTipText = "Open all Support tables"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFileOpenAlternate
        '
        Me.mnuFileOpenAlternate.Image = CType(resources.GetObject("mnuFileOpenAlternate.Image"), System.Drawing.Image)
        Me.mnuFileOpenAlternate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenAlternate.Name = "mnuFileOpenAlternate"
        Me.mnuFileOpenAlternate.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenAlternate.Text = "Open &Alternate Data Table..."
        Me.mnuFileOpenAlternate.ToolTipText = "Open Working or Master data table from a different project on the same database"
        '
        'mnuFileOpenExternal
        '
        Me.mnuFileOpenExternal.Image = CType(resources.GetObject("mnuFileOpenExternal.Image"), System.Drawing.Image)
        Me.mnuFileOpenExternal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenExternal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileOpenExternal.Name = "mnuFileOpenExternal"
        Me.mnuFileOpenExternal.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenExternal.Text = "Open &External Database Table..."
        Me.mnuFileOpenExternal.ToolTipText = "Open table using previously specified database connection"
        '
        'mnuFileDisplayTools
        '
        Me.mnuFileDisplayTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileGIS, Me.mnuFileGISAnimate, Me.mnuFileGraph})
        Me.mnuFileDisplayTools.Image = CType(resources.GetObject("mnuFileDisplayTools.Image"), System.Drawing.Image)
        Me.mnuFileDisplayTools.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileDisplayTools.Name = "mnuFileDisplayTools"
        Me.mnuFileDisplayTools.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileDisplayTools.Text = "Display &Tools"
        Me.mnuFileDisplayTools.ToolTipText = "Access GIS and Graphing tools without opening a data table"
        '
        'mnuFileGIS
        '
        Me.mnuFileGIS.Image = CType(resources.GetObject("mnuFileGIS.Image"), System.Drawing.Image)
        Me.mnuFileGIS.Name = "mnuFileGIS"
        Me.mnuFileGIS.Size = New System.Drawing.Size(236, 22)
        Me.mnuFileGIS.Text = "Display Stations on &GIS Map"
        Me.mnuFileGIS.ToolTipText = "Open the GIS form and display all stations by type"
        '
        'mnuFileGISAnimate
        '
        Me.mnuFileGISAnimate.Image = CType(resources.GetObject("mnuFileGISAnimate.Image"), System.Drawing.Image)
        Me.mnuFileGISAnimate.Name = "mnuFileGISAnimate"
        Me.mnuFileGISAnimate.Size = New System.Drawing.Size(236, 22)
        Me.mnuFileGISAnimate.Text = "&Animate Data Files on GIS Map"
        Me.mnuFileGISAnimate.ToolTipText = "Open the GIS form so that data can be mapped to a GIS polygon shape file for anim" &
    "ation"
        '
        'mnuFileGraph
        '
        Me.mnuFileGraph.Image = CType(resources.GetObject("mnuFileGraph.Image"), System.Drawing.Image)
        Me.mnuFileGraph.Name = "mnuFileGraph"
        Me.mnuFileGraph.Size = New System.Drawing.Size(236, 22)
        Me.mnuFileGraph.Text = "&Open Empty Graph"
        Me.mnuFileGraph.ToolTipText = "Open WRDB Graph with no data"
        '
        'mnuFileSepDisplay
        '
        Me.mnuFileSepDisplay.Name = "mnuFileSepDisplay"
        Me.mnuFileSepDisplay.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFileMgmt
        '
        Me.mnuFileMgmt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMgmtProjectStatus, Me.ToolStripSeparator28, Me.mnuMgmtChangeSchema, Me.ToolStripSeparator2, Me.mnuMgmtDashboard, Me.ToolStripSeparator19, Me.mnuMgmtProjectBackup, Me.mnuMgmtProjectRestore, Me.mnuMgmtProjectRestoreSelected, Me.ToolStripMenuItem11, Me.mnuMgmtScheduleImports, Me.mnuMgmtSupportImport, Me.mnuMgmtSupportCopy, Me.mnuMgmtProjectCopy})
        Me.mnuFileMgmt.Image = CType(resources.GetObject("mnuFileMgmt.Image"), System.Drawing.Image)
        Me.mnuFileMgmt.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileMgmt.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileMgmt.Name = "mnuFileMgmt"
        Me.mnuFileMgmt.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileMgmt.Text = "Project Mana&gement"
        Me.mnuFileMgmt.ToolTipText = "Advanced project and table management features"
        '
        'mnuMgmtProjectStatus
        '
        Me.mnuMgmtProjectStatus.Image = CType(resources.GetObject("mnuMgmtProjectStatus.Image"), System.Drawing.Image)
        Me.mnuMgmtProjectStatus.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuMgmtProjectStatus.Name = "mnuMgmtProjectStatus"
        Me.mnuMgmtProjectStatus.Size = New System.Drawing.Size(285, 22)
        Me.mnuMgmtProjectStatus.Text = "&Project Status Report..."
        Me.mnuMgmtProjectStatus.ToolTipText = "Create a summary report listing all tables and their sizes"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(282, 6)
        '
        'mnuMgmtChangeSchema
        '
        Me.mnuMgmtChangeSchema.Image = My.Resources.Resources.ChangeSourceControl_13158
        Me.mnuMgmtChangeSchema.Name = "mnuMgmtChangeSchema"
        Me.mnuMgmtChangeSchema.Size = New System.Drawing.Size(285, 22)
        Me.mnuMgmtChangeSchema.Text = "Change Schema &Version..."
        Me.mnuMgmtChangeSchema.ToolTipText = "Change the schema version for all tables in Project"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(282, 6)
        '
        'mnuMgmtDashboard
        '
        Me.mnuMgmtDashboard.Image = My.Resources.Resources.ShowRulelinesHS1
        Me.mnuMgmtDashboard.Name = "mnuMgmtDashboard"
        Me.mnuMgmtDashboard.Size = New System.Drawing.Size(285, 22)
        Me.mnuMgmtDashboard.Text = "Display &Tasks Dashboard..."
        Me.mnuMgmtDashboard.ToolTipText = "Display the WRDB Tasks Dashboard, where you can manage background archiving and i" &
    "mporting."
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(282, 6)
        '
        'mnuMgmtProjectBackup
        '
        Me.mnuMgmtProjectBackup.Image = CType(resources.GetObject("mnuMgmtProjectBackup.Image"), System.Drawing.Image)
        Me.mnuMgmtProjectBackup.Name = "mnuMgmtProjectBackup"
        Me.mnuMgmtProjectBackup.Size = New System.Drawing.Size(285, 22)
        Me.mnuMgmtProjectBackup.Text = "&Backup to Archive..."
        Me.mnuMgmtProjectBackup.ToolTipText = "Backup tables and place in archive file."
        '
        'mnuMgmtProjectRestore
        '
        Me.mnuMgmtProjectRestore.Image = CType(resources.GetObject("mnuMgmtProjectRestore.Image"), System.Drawing.Image)
        Me.mnuMgmtProjectRestore.Name = "mnuMgmtProjectRestore"
        Me.mnuMgmtProjectRestore.Size = New System.Drawing.Size(285, 22)
        Me.mnuMgmtProjectRestore.Text = "&Restore All from Archive"
        Me.mnuMgmtProjectRestore.ToolTipText = "Restore all archived tables, overwriting the current contents of all tables."
        '
        'mnuMgmtProjectRestoreSelected
        '
        Me.mnuMgmtProjectRestoreSelected.Image = CType(resources.GetObject("mnuMgmtProjectRestoreSelected.Image"), System.Drawing.Image)
        Me.mnuMgmtProjectRestoreSelected.Name = "mnuMgmtProjectRestoreSelected"
        Me.mnuMgmtProjectRestoreSelected.Size = New System.Drawing.Size(285, 22)
        Me.mnuMgmtProjectRestoreSelected.Text = "Restore Selected from &Archive"
        Me.mnuMgmtProjectRestoreSelected.ToolTipText = "Restore selected archived tables, overwriting the current contents of all tables." &
    ""
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(282, 6)
        '
        'mnuMgmtScheduleImports
        '
        Me.mnuMgmtScheduleImports.Image = CType(resources.GetObject("mnuMgmtScheduleImports.Image"), System.Drawing.Image)
        Me.mnuMgmtScheduleImports.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuMgmtScheduleImports.Name = "mnuMgmtScheduleImports"
        Me.mnuMgmtScheduleImports.Size = New System.Drawing.Size(285, 22)
        Me.mnuMgmtScheduleImports.Text = "Schedule &Data Imports..."
        Me.mnuMgmtScheduleImports.ToolTipText = "Open WRDB Tasks tool to schedule data imports that will occur automatically."
        '
        'mnuMgmtSupportImport
        '
        Me.mnuMgmtSupportImport.Image = CType(resources.GetObject("mnuMgmtSupportImport.Image"), System.Drawing.Image)
        Me.mnuMgmtSupportImport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuMgmtSupportImport.Name = "mnuMgmtSupportImport"
        Me.mnuMgmtSupportImport.Size = New System.Drawing.Size(285, 22)
        Me.mnuMgmtSupportImport.Text = "&Import Support Tables..."
        Me.mnuMgmtSupportImport.ToolTipText = "Import a text file into a Support table"
        '
        'mnuMgmtSupportCopy
        '
        Me.mnuMgmtSupportCopy.Image = CType(resources.GetObject("mnuMgmtSupportCopy.Image"), System.Drawing.Image)
        Me.mnuMgmtSupportCopy.Name = "mnuMgmtSupportCopy"
        Me.mnuMgmtSupportCopy.Size = New System.Drawing.Size(285, 22)
        Me.mnuMgmtSupportCopy.Text = "Copy &Support Tables from Other Project"
        Me.mnuMgmtSupportCopy.ToolTipText = "Send contents of all Support tables to another project."
        '
        'mnuMgmtProjectCopy
        '
        Me.mnuMgmtProjectCopy.Image = CType(resources.GetObject("mnuMgmtProjectCopy.Image"), System.Drawing.Image)
        Me.mnuMgmtProjectCopy.Name = "mnuMgmtProjectCopy"
        Me.mnuMgmtProjectCopy.Size = New System.Drawing.Size(285, 22)
        Me.mnuMgmtProjectCopy.Text = "Copy &All Tables from Other Project"
        Me.mnuMgmtProjectCopy.ToolTipText = "Copy all Data and Support tables from another project"
        '
        'mnuFileUser
        '
        Me.mnuFileUser.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUserConfigure, Me.ToolStripSeparator20, Me.mnuUserReport, Me.ToolStripSeparator4, Me.mnuUserMsg, Me.mnuUserCheck, Me.ToolStripSeparator9, Me.mnuUserClear})
        Me.mnuFileUser.Image = CType(resources.GetObject("mnuFileUser.Image"), System.Drawing.Image)
        Me.mnuFileUser.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileUser.Name = "mnuFileUser"
        Me.mnuFileUser.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileUser.Text = "&User Management"
        Me.mnuFileUser.ToolTipText = "Advanced User Management features"
        '
        'mnuUserConfigure
        '
        Me.mnuUserConfigure.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUserProject, Me.mnuUserDisable})
        Me.mnuUserConfigure.Image = CType(resources.GetObject("mnuUserConfigure.Image"), System.Drawing.Image)
        Me.mnuUserConfigure.Name = "mnuUserConfigure"
        Me.mnuUserConfigure.Size = New System.Drawing.Size(235, 22)
        Me.mnuUserConfigure.Text = "Configure..."
        '
        'mnuUserProject
        '
        Me.mnuUserProject.Image = CType(resources.GetObject("mnuUserProject.Image"), System.Drawing.Image)
        Me.mnuUserProject.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuUserProject.Name = "mnuUserProject"
        Me.mnuUserProject.Size = New System.Drawing.Size(191, 22)
        Me.mnuUserProject.Text = "&Set Shared Project..."
        Me.mnuUserProject.ToolTipText = "Set Project where shared user information and messages will be stored"
        '
        'mnuUserDisable
        '
        Me.mnuUserDisable.Image = CType(resources.GetObject("mnuUserDisable.Image"), System.Drawing.Image)
        Me.mnuUserDisable.Name = "mnuUserDisable"
        Me.mnuUserDisable.Size = New System.Drawing.Size(191, 22)
        Me.mnuUserDisable.Text = "&Disable Shared Project"
        Me.mnuUserDisable.ToolTipText = "Remove the Shared Project connection and disable user status tracking and messagi" &
    "ng for all users"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(232, 6)
        '
        'mnuUserReport
        '
        Me.mnuUserReport.Image = CType(resources.GetObject("mnuUserReport.Image"), System.Drawing.Image)
        Me.mnuUserReport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuUserReport.Name = "mnuUserReport"
        Me.mnuUserReport.Size = New System.Drawing.Size(235, 22)
        Me.mnuUserReport.Text = "&User Status Report"
        Me.mnuUserReport.ToolTipText = "Display user report"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(232, 6)
        '
        'mnuUserMsg
        '
        Me.mnuUserMsg.Image = CType(resources.GetObject("mnuUserMsg.Image"), System.Drawing.Image)
        Me.mnuUserMsg.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuUserMsg.Name = "mnuUserMsg"
        Me.mnuUserMsg.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
    End Sub
End Class
