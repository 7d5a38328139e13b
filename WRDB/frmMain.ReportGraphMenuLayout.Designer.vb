Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.mnuSelectSaved.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAI, Me.mnuSelectCreate, Me.mnuSelectEdit, Me.mnuSelectDelete, Me.ToolStripSeparator13})
        Me.mnuSelectSaved.Image = CType(resources.GetObject("mnuSelectSaved.Image"), System.Drawing.Image)
        Me.mnuSelectSaved.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSelectSaved.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectSaved.Name = "mnuSelectSaved"
        Me.mnuSelectSaved.Size = New System.Drawing.Size(213, 22)
        Me.mnuSelectSaved.Text = "Saved SQL &Queries"
        Me.mnuSelectSaved.ToolTipText = "Execute and manage saved queries"
        '
        'mnuSelectAI
        '
        Me.mnuSelectAI.Image = My.Resources.Resources.ai3
        Me.mnuSelectAI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSelectAI.Name = "mnuSelectAI"
        Me.mnuSelectAI.Size = New System.Drawing.Size(157, 22)
        Me.mnuSelectAI.Text = "Create with &AI..."
        Me.mnuSelectAI.ToolTipText = "This will allow you to create a new SQL query using AI."
        '
        'mnuSelectCreate
        '
        Me.mnuSelectCreate.Image = CType(resources.GetObject("mnuSelectCreate.Image"), System.Drawing.Image)
        Me.mnuSelectCreate.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectCreate.Name = "mnuSelectCreate"
        Me.mnuSelectCreate.Size = New System.Drawing.Size(157, 22)
        Me.mnuSelectCreate.Text = "&Save Previous..."
        Me.mnuSelectCreate.ToolTipText = "Save the previous query you performed to a file that can be easily recalled."
        '
        'mnuSelectEdit
        '
        Me.mnuSelectEdit.Image = CType(resources.GetObject("mnuSelectEdit.Image"), System.Drawing.Image)
        Me.mnuSelectEdit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectEdit.Name = "mnuSelectEdit"
        Me.mnuSelectEdit.Size = New System.Drawing.Size(157, 22)
        Me.mnuSelectEdit.Text = "&Edit..."
        Me.mnuSelectEdit.ToolTipText = "Edit saved query with text editor;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you must be logged in as Supervisor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to edit Shared queries"
        '
        'mnuSelectDelete
        '
        Me.mnuSelectDelete.Image = CType(resources.GetObject("mnuSelectDelete.Image"), System.Drawing.Image)
        Me.mnuSelectDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectDelete.Name = "mnuSelectDelete"
        Me.mnuSelectDelete.Size = New System.Drawing.Size(157, 22)
        Me.mnuSelectDelete.Text = "&Delete..."
        Me.mnuSelectDelete.ToolTipText = "Select one or more saved queries to delete"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(154, 6)
        '
        'mnuSelectSep1
        '
        Me.mnuSelectSep1.Name = "mnuSelectSep1"
        Me.mnuSelectSep1.Size = New System.Drawing.Size(210, 6)
        '
        'mnuSelectDisplay
        '
        Me.mnuSelectDisplay.Image = CType(resources.GetObject("mnuSelectDisplay.Image"), System.Drawing.Image)
        Me.mnuSelectDisplay.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSelectDisplay.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectDisplay.Name = "mnuSelectDisplay"
        Me.mnuSelectDisplay.Size = New System.Drawing.Size(213, 22)
        Me.mnuSelectDisplay.Text = "&Display Selected Data"
        Me.mnuSelectDisplay.ToolTipText = "Display previously selected records in browser form"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptSummarize, Me.mnuRptSort, Me.mnuRptScreen, Me.mnuRptACPQA, Me.ToolStripSeparator12, Me.mnuRptSaved, Me.mnuRptRB, Me.mnuRptPython, Me.mnuRptPowerBI})
        Me.mnuReport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(59, 19)
        Me.mnuReport.Text = "&Reports"
        Me.mnuReport.ToolTipText = "Display standard or custom reports"
        '
        'mnuRptSummarize
        '
        Me.mnuRptSummarize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptStaPCode, Me.mnuRptPCodeSta, Me.mnuRptCCodePCodeSta, Me.mnuRptDepth, Me.ToolStripSeparator1, Me.mnuRptSta, Me.mnuRptPCode, Me.mnuRptCCode, Me.mnuRptCCodeRCode, Me.mnuRptCCodePCode, Me.mnuRptSepStats, Me.mnuRptStats, Me.mnuRptExcursions, Me.mnuRptCompStats, Me.ToolStripSeparator27, Me.mnuRptAvail})
        Me.mnuRptSummarize.Image = CType(resources.GetObject("mnuRptSummarize.Image"), System.Drawing.Image)
        Me.mnuRptSummarize.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptSummarize.Name = "mnuRptSummarize"
        Me.mnuRptSummarize.Size = New System.Drawing.Size(195, 22)
        Me.mnuRptSummarize.Text = "&Summarize by"
        '
        'mnuRptStaPCode
        '
        Me.mnuRptStaPCode.Image = CType(resources.GetObject("mnuRptStaPCode.Image"), System.Drawing.Image)
        Me.mnuRptStaPCode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptStaPCode.Name = "mnuRptStaPCode"
        Me.mnuRptStaPCode.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuRptStaPCode.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptStaPCode.Text = "S&tation && Parameter"
        Me.mnuRptStaPCode.ToolTipText = "Prepare report summarizing data by station ID and parameter code"
        '
        'mnuRptPCodeSta
        '
        Me.mnuRptPCodeSta.Image = CType(resources.GetObject("mnuRptPCodeSta.Image"), System.Drawing.Image)
        Me.mnuRptPCodeSta.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptPCodeSta.Name = "mnuRptPCodeSta"
        Me.mnuRptPCodeSta.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuRptPCodeSta.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptPCodeSta.Text = "P&arameter && Station"
        Me.mnuRptPCodeSta.ToolTipText = "Prepare report summarizing data by parameter code and station ID"
        '
        'mnuRptCCodePCodeSta
        '
        Me.mnuRptCCodePCodeSta.Image = CType(resources.GetObject("mnuRptCCodePCodeSta.Image"), System.Drawing.Image)
        Me.mnuRptCCodePCodeSta.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptCCodePCodeSta.Name = "mnuRptCCodePCodeSta"
        Me.mnuRptCCodePCodeSta.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptCCodePCodeSta.Text = "&CCode, PCode && Station"
        Me.mnuRptCCodePCodeSta.ToolTipText = "Prepare report summarizing data by composing code, parameter code and station ID"
        '
        'mnuRptDepth
        '
        Me.mnuRptDepth.Name = "mnuRptDepth"
        Me.mnuRptDepth.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptDepth.Text = "Station, PCode, Date && &Depth"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(252, 6)
        '
        'mnuRptSta
        '
        Me.mnuRptSta.Image = CType(resources.GetObject("mnuRptSta.Image"), System.Drawing.Image)
        Me.mnuRptSta.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptSta.Name = "mnuRptSta"
        Me.mnuRptSta.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuRptSta.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptSta.Text = "&Station"
        Me.mnuRptSta.ToolTipText = "Prepare report summarizing data by station ID"
        '
        'mnuRptPCode
        '
        Me.mnuRptPCode.Image = CType(resources.GetObject("mnuRptPCode.Image"), System.Drawing.Image)
        Me.mnuRptPCode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptPCode.Name = "mnuRptPCode"
        Me.mnuRptPCode.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuRptPCode.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptPCode.Text = "&Parameter"
        Me.mnuRptPCode.ToolTipText = "Prepare report summarizing data by parameter code"
        '
        'mnuRptCCode
        '
        Me.mnuRptCCode.Image = CType(resources.GetObject("mnuRptCCode.Image"), System.Drawing.Image)
        Me.mnuRptCCode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptCCode.Name = "mnuRptCCode"
        Me.mnuRptCCode.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptCCode.Text = "CCo&de"
        Me.mnuRptCCode.ToolTipText = "Prepare report summarizing data by compositing code"
        '
        'mnuRptCCodeRCode
        '
        Me.mnuRptCCodeRCode.Image = CType(resources.GetObject("mnuRptCCodeRCode.Image"), System.Drawing.Image)
        Me.mnuRptCCodeRCode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptCCodeRCode.Name = "mnuRptCCodeRCode"
        Me.mnuRptCCodeRCode.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptCCodeRCode.Text = "CCode && &RCode"
        Me.mnuRptCCodeRCode.ToolTipText = "Prepare report summarizing data by compositing code and result code"
        '
        'mnuRptCCodePCode
        '
        Me.mnuRptCCodePCode.Image = CType(resources.GetObject("mnuRptCCodePCode.Image"), System.Drawing.Image)
        Me.mnuRptCCodePCode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptCCodePCode.Name = "mnuRptCCodePCode"
        Me.mnuRptCCodePCode.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptCCodePCode.Text = "CC&ode && PCode"
        Me.mnuRptCCodePCode.ToolTipText = "Prepare report summarizing data by compositing code and parameter code"
        '
        'mnuRptSepStats
        '
        Me.mnuRptSepStats.Name = "mnuRptSepStats"
        Me.mnuRptSepStats.Size = New System.Drawing.Size(252, 6)
        '
        'mnuRptStats
        '
        Me.mnuRptStats.Image = CType(resources.GetObject("mnuRptStats.Image"), System.Drawing.Image)
        Me.mnuRptStats.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptStats.Name = "mnuRptStats"
        Me.mnuRptStats.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptStats.Text = "Param&eter Statistics"
        Me.mnuRptStats.ToolTipText = "Prepare report summarizing data statistics by branch ID, station ID, parameter co" &
    "de, etc."
        '
        'mnuRptExcursions
        '
        Me.mnuRptExcursions.Name = "mnuRptExcursions"
        Me.mnuRptExcursions.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptExcursions.Text = "Parameter E&xcursions"
        Me.mnuRptExcursions.ToolTipText = "Prepare report summarizing and detailing all parameter excursions"
        '
        'mnuRptCompStats
        '
        Me.mnuRptCompStats.Name = "mnuRptCompStats"
        Me.mnuRptCompStats.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptCompStats.Text = "C&omparative Statistics"
        Me.mnuRptCompStats.ToolTipText = "Prepare report comparing statistics from two datasets"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(252, 6)
        Me.ToolStripSeparator27.Visible = False
        '
        'mnuRptAvail
        '
        Me.mnuRptAvail.Name = "mnuRptAvail"
        Me.mnuRptAvail.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptAvail.Text = "&Data Availability"
        Me.mnuRptAvail.ToolTipText = "Display the availability of data by station and parameter"
        '
        'mnuRptSort
        '
        Me.mnuRptSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptSortSta, Me.mnuRptSortPCode, Me.mnuRptSortCCode, Me.mnuRptSortDate, Me.mnuRptSortHeading})
        Me.mnuRptSort.Image = CType(resources.GetObject("mnuRptSort.Image"), System.Drawing.Image)
        Me.mnuRptSort.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuRptSort.Name = "mnuRptSort"
        Me.mnuRptSort.Size = New System.Drawing.Size(195, 22)
        Me.mnuRptSort.Text = "S&ort by"
        '
        'mnuRptSortSta
        '
        Me.mnuRptSortSta.Image = CType(resources.GetObject("mnuRptSortSta.Image"), System.Drawing.Image)
        Me.mnuRptSortSta.Name = "mnuRptSortSta"
        Me.mnuRptSortSta.Size = New System.Drawing.Size(130, 22)
        Me.mnuRptSortSta.Text = "&Station"
        Me.mnuRptSortSta.ToolTipText = "Prepare report listing all data sorted by station ID"
        '
        'mnuRptSortPCode
        '
        Me.mnuRptSortPCode.Image = CType(resources.GetObject("mnuRptSortPCode.Image"), System.Drawing.Image)
        Me.mnuRptSortPCode.Name = "mnuRptSortPCode"
        Me.mnuRptSortPCode.Size = New System.Drawing.Size(130, 22)
        Me.mnuRptSortPCode.Text = "&Parameter"
        Me.mnuRptSortPCode.ToolTipText = "Prepare report listing all data sorted by parameter code"
        '
        'mnuRptSortCCode
        '
        Me.mnuRptSortCCode.Image = CType(resources.GetObject("mnuRptSortCCode.Image"), System.Drawing.Image)
        Me.mnuRptSortCCode.Name = "mnuRptSortCCode"
        Me.mnuRptSortCCode.Size = New System.Drawing.Size(130, 22)
        Me.mnuRptSortCCode.Text = "&CCode"
        Me.mnuRptSortCCode.ToolTipText = "Prepare report listing all data sorted by compositing code"
        '
        'mnuRptSortDate
        '
        Me.mnuRptSortDate.Image = CType(resources.GetObject("mnuRptSortDate.Image"), System.Drawing.Image)
        Me.mnuRptSortDate.Name = "mnuRptSortDate"
        Me.mnuRptSortDate.Size = New System.Drawing.Size(130, 22)
        Me.mnuRptSortDate.Text = "&Date-Time"
        Me.mnuRptSortDate.ToolTipText = "Prepare a cross-tab report listing all data sorted by date-time"
        '
        'mnuRptSortHeading
        '
        Me.mnuRptSortHeading.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRpt, Me.ToolStripMenuItem6})
        Me.mnuRptSortHeading.Name = "mnuRptSortHeading"
        Me.mnuRptSortHeading.Size = New System.Drawing.Size(130, 22)
        Me.mnuRptSortHeading.Text = "&Heading"
        Me.mnuRptSortHeading.Visible = False
        '
        'mnuRpt
        '
        Me.mnuRpt.Name = "mnuRpt"
        Me.mnuRpt.Size = New System.Drawing.Size(198, 22)
        Me.mnuRpt.Text = "&Specify Sort Headings..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(195, 6)
        '
        'mnuRptScreen
        '
        Me.mnuRptScreen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptScreenLab, Me.mnuRptScreenCrit, Me.mnuRptScreenOutliers})
        Me.mnuRptScreen.Image = CType(resources.GetObject("mnuRptScreen.Image"), System.Drawing.Image)
        Me.mnuRptScreen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptScreen.Name = "mnuRptScreen"
        Me.mnuRptScreen.Size = New System.Drawing.Size(195, 22)
        Me.mnuRptScreen.Text = "S&creen by"
        '
        'mnuRptScreenLab
        '
        Me.mnuRptScreenLab.Name = "mnuRptScreenLab"
        Me.mnuRptScreenLab.Size = New System.Drawing.Size(187, 22)
        Me.mnuRptScreenLab.Text = "&Lab Test Limits"
        Me.mnuRptScreenLab.ToolTipText = "Prepare summary report listing all values outside the laboratory test limits"
        '
        'mnuRptScreenCrit
        '
        Me.mnuRptScreenCrit.Name = "mnuRptScreenCrit"
        Me.mnuRptScreenCrit.Size = New System.Drawing.Size(187, 22)
        Me.mnuRptScreenCrit.Text = "&Water Quality Criteria"
        Me.mnuRptScreenCrit.ToolTipText = "Prepare summary report listing all values outside the water quality criteria limi" &
    "ts"
        '
        'mnuRptScreenOutliers
        '
        Me.mnuRptScreenOutliers.Name = "mnuRptScreenOutliers"
        Me.mnuRptScreenOutliers.Size = New System.Drawing.Size(187, 22)
        Me.mnuRptScreenOutliers.Text = "&Statistical Outliers"
        Me.mnuRptScreenOutliers.ToolTipText = "Prepare summary report listing all values outside their statistical outlier limit" &
    "s"
        '
        'mnuRptACPQA
        '
        Me.mnuRptACPQA.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptACPIon, Me.mnuRptACPSCondCl, Me.mnuRptACPAll, Me.ToolStripSeparator24, Me.mnuRptACPIonSeq, Me.mnuRptACPIonSeqPct, Me.ToolStripSeparator36, Me.mnuRptACPProgress})
        Me.mnuRptACPQA.Image = My.Resources.Resources.ActualSizeHS
        Me.mnuRptACPQA.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptACPQA.Name = "mnuRptACPQA"
        Me.mnuRptACPQA.Size = New System.Drawing.Size(195, 22)
        Me.mnuRptACPQA.Text = "ACP &Quality Assurance"
        Me.mnuRptACPQA.ToolTipText = "Prepare a ACP Quality Assurance report"
        '
        'mnuRptACPIon
        '
        Me.mnuRptACPIon.Name = "mnuRptACPIon"
        Me.mnuRptACPIon.Size = New System.Drawing.Size(206, 22)
        Me.mnuRptACPIon.Text = "&Ion Relations"
        '
        'mnuRptACPSCondCl
        '
        Me.mnuRptACPSCondCl.Name = "mnuRptACPSCondCl"
        Me.mnuRptACPSCondCl.Size = New System.Drawing.Size(206, 22)
        Me.mnuRptACPSCondCl.Text = "&S-Cond-CL Relations"
        '
        'mnuRptACPAll
        '
        Me.mnuRptACPAll.Name = "mnuRptACPAll"
        Me.mnuRptACPAll.Size = New System.Drawing.Size(206, 22)
        Me.mnuRptACPAll.Text = "&All Relations"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(203, 6)
        '
        'mnuRptACPIonSeq
        '
        Me.mnuRptACPIonSeq.Name = "mnuRptACPIonSeq"
        Me.mnuRptACPIonSeq.Size = New System.Drawing.Size(206, 22)
        Me.mnuRptACPIonSeq.Text = "Ion Se&quence"
        '
        'mnuRptACPIonSeqPct
        '
        Me.mnuRptACPIonSeqPct.Name = "mnuRptACPIonSeqPct"
        Me.mnuRptACPIonSeqPct.Size = New System.Drawing.Size(206, 22)
        Me.mnuRptACPIonSeqPct.Text = "Ion Sequence (&Pct)"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(203, 6)
        '
        'mnuRptACPProgress
        '
        Me.mnuRptACPProgress.Name = "mnuRptACPProgress"
        Me.mnuRptACPProgress.Size = New System.Drawing.Size(206, 22)
        Me.mnuRptACPProgress.Text = "&Monthly PVSCA Progress"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(192, 6)
        '
        'mnuRptSaved
        '
        Me.mnuRptSaved.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptAI, Me.mnuRptCreate, Me.mnuRptEdit, Me.mnuRptDelete, Me.ToolStripSeparator10})
        Me.mnuRptSaved.Image = CType(resources.GetObject("mnuRptSaved.Image"), System.Drawing.Image)
        Me.mnuRptSaved.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptSaved.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuRptSaved.Name = "mnuRptSaved"
        Me.mnuRptSaved.Size = New System.Drawing.Size(195, 22)
        Me.mnuRptSaved.Text = "Sa&ved SQL Reports"
        Me.mnuRptSaved.ToolTipText = "Create, execute and manage saved reports"
        '
        'mnuRptAI
        '
        Me.mnuRptAI.Image = My.Resources.Resources.ai3
        Me.mnuRptAI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptAI.Name = "mnuRptAI"
        Me.mnuRptAI.Size = New System.Drawing.Size(157, 22)
        Me.mnuRptAI.Text = "Create with &AI..."
        Me.mnuRptAI.ToolTipText = "This will allow you to create a new SQL report using AI."
        '
        'mnuRptCreate
        '
        Me.mnuRptCreate.Image = CType(resources.GetObject("mnuRptCreate.Image"), System.Drawing.Image)
        Me.mnuRptCreate.Name = "mnuRptCreate"
        Me.mnuRptCreate.Size = New System.Drawing.Size(157, 22)
        Me.mnuRptCreate.Text = "&Create..."
        Me.mnuRptCreate.ToolTipText = "This will allow you to create a new saved report/export."
        '
        'mnuRptEdit
        '
        Me.mnuRptEdit.Image = My.Resources.Resources.PropertiesHS
        Me.mnuRptEdit.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.mnuRptEdit.Name = "mnuRptEdit"
        Me.mnuRptEdit.Size = New System.Drawing.Size(157, 22)
        Me.mnuRptEdit.Text = "&Edit..."
        Me.mnuRptEdit.ToolTipText = "Edit saved report/export with text editor;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you must be logged in as Supervisor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to edit Shared reports/exports"
        '
        'mnuRptDelete
        '
        Me.mnuRptDelete.Image = CType(resources.GetObject("mnuRptDelete.Image"), System.Drawing.Image)
        Me.mnuRptDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuRptDelete.Name = "mnuRptDelete"
        Me.mnuRptDelete.Size = New System.Drawing.Size(157, 22)
        Me.mnuRptDelete.Text = "&Delete..."
        Me.mnuRptDelete.ToolTipText = "Select one or more saved reports/exports to delete"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(154, 6)
        '
        'mnuRptRB
        '
        Me.mnuRptRB.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptRBAI, Me.mnuRptRBCreate, Me.mnuRptRBEdit, Me.mnuRptRBDelete, Me.ToolStripSeparator30, Me.ToolStripSeparator3})
        Me.mnuRptRB.Image = CType(resources.GetObject("mnuRptRB.Image"), System.Drawing.Image)
        Me.mnuRptRB.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptRB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuRptRB.Name = "mnuRptRB"
        Me.mnuRptRB.Size = New System.Drawing.Size(195, 22)
        Me.mnuRptRB.Text = "&Report Builder"
        Me.mnuRptRB.ToolTipText = "Configure and run SQL Server Reporting Services 2.0 reports"
        '
        'mnuRptRBAI
        '
        Me.mnuRptRBAI.Image = My.Resources.Resources.ai3
        Me.mnuRptRBAI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptRBAI.Name = "mnuRptRBAI"
        Me.mnuRptRBAI.Size = New System.Drawing.Size(169, 22)
        Me.mnuRptRBAI.Text = "Create with &AI..."
        Me.mnuRptRBAI.ToolTipText = "This will allow you to create a new Report Builder report using AI."
        '
        'mnuRptRBCreate
        '
        Me.mnuRptRBCreate.Image = CType(resources.GetObject("mnuRptRBCreate.Image"), System.Drawing.Image)
        Me.mnuRptRBCreate.Name = "mnuRptRBCreate"
        Me.mnuRptRBCreate.Size = New System.Drawing.Size(169, 22)
        Me.mnuRptRBCreate.Text = "&Create Manually..."
        Me.mnuRptRBCreate.ToolTipText = "This will allow you to create a new saved Report Builder report."
        '
        'mnuRptRBEdit
        '
        Me.mnuRptRBEdit.Image = My.Resources.Resources.PropertiesHS
        Me.mnuRptRBEdit.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.mnuRptRBEdit.Name = "mnuRptRBEdit"
        Me.mnuRptRBEdit.Size = New System.Drawing.Size(169, 22)
        Me.mnuRptRBEdit.Text = "&Edit..."
        Me.mnuRptRBEdit.ToolTipText = "Edit saved Report Builder report with Report Builder 2.0; " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you must be logged in as Supervisor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to edit reports."
        '
        'mnuRptRBDelete
        '
        Me.mnuRptRBDelete.Image = CType(resources.GetObject("mnuRptRBDelete.Image"), System.Drawing.Image)
        Me.mnuRptRBDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuRptRBDelete.Name = "mnuRptRBDelete"
        Me.mnuRptRBDelete.Size = New System.Drawing.Size(169, 22)
        Me.mnuRptRBDelete.Text = "&Delete..."
        Me.mnuRptRBDelete.ToolTipText = "Select one or more Report Builder reports to delete"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(166, 6)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(166, 6)
        '
        'mnuRptPython
        '
        Me.mnuRptPython.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptPyAI, Me.mnuRptPyCreate, Me.mnuRptPyEdit, Me.mnuRptPyDelete, Me.ToolStripSeparator32})
        Me.mnuRptPython.Image = My.Resources.Resources.Python_16x16
        Me.mnuRptPython.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptPython.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuRptPython.Name = "mnuRptPython"
        Me.mnuRptPython.Size = New System.Drawing.Size(195, 22)
        Me.mnuRptPython.Text = "&Python Reports"
        Me.mnuRptPython.ToolTipText = "Create and run Python reports"
        '
        'mnuRptPyAI
        '
        Me.mnuRptPyAI.Image = My.Resources.Resources.ai3
        Me.mnuRptPyAI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptPyAI.Name = "mnuRptPyAI"
        Me.mnuRptPyAI.Size = New System.Drawing.Size(169, 22)
        Me.mnuRptPyAI.Text = "Create with &AI..."
        Me.mnuRptPyAI.ToolTipText = "This will allow you to create a new Python report using AI."
        '
        'mnuRptPyCreate
        '
        Me.mnuRptPyCreate.Image = CType(resources.GetObject("mnuRptPyCreate.Image"), System.Drawing.Image)
        Me.mnuRptPyCreate.Name = "mnuRptPyCreate"
        Me.mnuRptPyCreate.Size = New System.Drawing.Size(169, 22)
        Me.mnuRptPyCreate.Text = "&Create Manually..."
        Me.mnuRptPyCreate.ToolTipText = "This will allow you to create a new Python report using a text editor."
        '
        'mnuRptPyEdit
        '
        Me.mnuRptPyEdit.Image = My.Resources.Resources.PropertiesHS
        Me.mnuRptPyEdit.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.mnuRptPyEdit.Name = "mnuRptPyEdit"
        Me.mnuRptPyEdit.Size = New System.Drawing.Size(169, 22)
        Me.mnuRptPyEdit.Text = "&Edit..."
        Me.mnuRptPyEdit.ToolTipText = "Edit saved Python report; " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you must be logged in as Supervisor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to edit reports."
        '
        'mnuRptPyDelete
        '
        Me.mnuRptPyDelete.Image = CType(resources.GetObject("mnuRptPyDelete.Image"), System.Drawing.Image)
        Me.mnuRptPyDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuRptPyDelete.Name = "mnuRptPyDelete"
        Me.mnuRptPyDelete.Size = New System.Drawing.Size(169, 22)
        Me.mnuRptPyDelete.Text = "&Delete..."
        Me.mnuRptPyDelete.ToolTipText = "Select one or more Python reports to delete."
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(166, 6)
        '
        'mnuRptPowerBI
        '
        Me.mnuRptPowerBI.Image = CType(resources.GetObject("mnuRptPowerBI.Image"), System.Drawing.Image)
        Me.mnuRptPowerBI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptPowerBI.ImageTransparentColor = System.Drawing.Color.White
        Me.mnuRptPowerBI.Name = "mnuRptPowerBI"
        Me.mnuRptPowerBI.Size = New System.Drawing.Size(195, 22)
        Me.mnuRptPowerBI.Text = "&Power BI..."
        Me.mnuRptPowerBI.ToolTipText = "Launch Power BI"
        '
        'mnuGraph
        '
        Me.mnuGraph.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphTime, Me.mnuGraphSepTS, Me.mnuGraphLong, Me.mnuGraphDepth, Me.mnuGraphWidth, Me.mnuGraphSepProfile, Me.mnuGraphScatter, Me.mnuGraphFreq, Me.mnuGraphProb, Me.mnuGraphFlow, Me.ToolStripSeparator8, Me.mnuGraphEmpty, Me.mnuGraphOpen, Me.mnuGraphSaved})
        Me.mnuGraph.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuGraph.Name = "mnuGraph"
        Me.mnuGraph.Size = New System.Drawing.Size(56, 19)
        Me.mnuGraph.Text = "&Graphs"
        Me.mnuGraph.ToolTipText = "Display data summary in WRDB Graph"
        '
        'mnuGraphTime
        '
        Me.mnuGraphTime.Image = CType(resources.GetObject("mnuGraphTime.Image"), System.Drawing.Image)
        Me.mnuGraphTime.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphTime.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphTime.Name = "mnuGraphTime"
        Me.mnuGraphTime.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuGraphTime.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphTime.Text = "&Time Series"
        Me.mnuGraphTime.ToolTipText = "Display time series graph"
        '
        'mnuGraphSepTS
        '
        Me.mnuGraphSepTS.Name = "mnuGraphSepTS"
        Me.mnuGraphSepTS.Size = New System.Drawing.Size(247, 6)
        '
        'mnuGraphLong
        '
        Me.mnuGraphLong.Image = CType(resources.GetObject("mnuGraphLong.Image"), System.Drawing.Image)
        Me.mnuGraphLong.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphLong.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphLong.Name = "mnuGraphLong"
        Me.mnuGraphLong.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuGraphLong.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphLong.Text = "&Longitudinal Profile"
        Me.mnuGraphLong.ToolTipText = "Display longitudinal profile graph"
        '
        'mnuGraphDepth
        '
        Me.mnuGraphDepth.Image = CType(resources.GetObject("mnuGraphDepth.Image"), System.Drawing.Image)
        Me.mnuGraphDepth.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphDepth.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphDepth.Name = "mnuGraphDepth"
        Me.mnuGraphDepth.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuGraphDepth.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphDepth.Text = "&Depth Profile"
        Me.mnuGraphDepth.ToolTipText = "Display depth profile graph"
        '
        'mnuGraphWidth
        '
        Me.mnuGraphWidth.Image = CType(resources.GetObject("mnuGraphWidth.Image"), System.Drawing.Image)
        Me.mnuGraphWidth.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphWidth.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphWidth.Name = "mnuGraphWidth"
        Me.mnuGraphWidth.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuGraphWidth.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphWidth.Text = "&Width Profile"
        Me.mnuGraphWidth.ToolTipText = "Display width profile graph"
        '
        'mnuGraphSepProfile
        '
        Me.mnuGraphSepProfile.Name = "mnuGraphSepProfile"
        Me.mnuGraphSepProfile.Size = New System.Drawing.Size(247, 6)
        '
        'mnuGraphScatter
        '
        Me.mnuGraphScatter.Image = CType(resources.GetObject("mnuGraphScatter.Image"), System.Drawing.Image)
        Me.mnuGraphScatter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphScatter.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphScatter.Name = "mnuGraphScatter"
        Me.mnuGraphScatter.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphScatter.Text = "&Scatter Plot"
        Me.mnuGraphScatter.ToolTipText = "Display scatter plot graph"
        '
        'mnuGraphFreq
        '
        Me.mnuGraphFreq.Image = CType(resources.GetObject("mnuGraphFreq.Image"), System.Drawing.Image)
        Me.mnuGraphFreq.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphFreq.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphFreq.Name = "mnuGraphFreq"
        Me.mnuGraphFreq.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphFreq.Text = "&Frequency Histogram"
        Me.mnuGraphFreq.ToolTipText = "Display frequency histogram graph"
        '
        'mnuGraphProb
        '
        Me.mnuGraphProb.Image = CType(resources.GetObject("mnuGraphProb.Image"), System.Drawing.Image)
        Me.mnuGraphProb.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphProb.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphProb.Name = "mnuGraphProb"
        Me.mnuGraphProb.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphProb.Text = "&Probability Plot"
        Me.mnuGraphProb.ToolTipText = "Display cumulative probability graph"
        '
        'mnuGraphFlow
        '
        Me.mnuGraphFlow.Image = CType(resources.GetObject("mnuGraphFlow.Image"), System.Drawing.Image)
        Me.mnuGraphFlow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphFlow.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphFlow.Name = "mnuGraphFlow"
        Me.mnuGraphFlow.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphFlow.Text = "L&oad-Duration"
        Me.mnuGraphFlow.ToolTipText = "Display load- or flow-duration graph"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(247, 6)
        '
        'mnuGraphEmpty
        '
        Me.mnuGraphEmpty.Image = My.Resources.Resources.graphhs
        Me.mnuGraphEmpty.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphEmpty.Name = "mnuGraphEmpty"
        Me.mnuGraphEmpty.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphEmpty.Text = "&Empty Graph"
        Me.mnuGraphEmpty.ToolTipText = "Open WRDB Graph with no data"
        '
        'mnuGraphOpen
        '
        Me.mnuGraphOpen.Image = My.Resources.Resources.openfolderhs
        Me.mnuGraphOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphOpen.Name = "mnuGraphOpen"
        Me.mnuGraphOpen.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphOpen.Text = "Open &Graph"
        Me.mnuGraphOpen.ToolTipText = "Open a previously saved WRDB Graph file"
        '
        'mnuGraphSaved
        '
        Me.mnuGraphSaved.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphAI, Me.mnuGraphCreate, Me.mnuGraphEdit, Me.mnuGraphDelete, Me.ToolStripSeparator31})
        Me.mnuGraphSaved.Image = My.Resources.Resources.LineChart
        Me.mnuGraphSaved.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphSaved.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuGraphSaved.Name = "mnuGraphSaved"
        Me.mnuGraphSaved.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphSaved.Text = "Sa&ved Graphs"
        Me.mnuGraphSaved.ToolTipText = "Create, execute and manage saved graphs"
        '
        'mnuGraphAI
        '
        Me.mnuGraphAI.Image = My.Resources.Resources.ai3
        Me.mnuGraphAI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphAI.Name = "mnuGraphAI"
        Me.mnuGraphAI.Size = New System.Drawing.Size(169, 22)
        Me.mnuGraphAI.Text = "Create with &AI..."
        Me.mnuGraphAI.ToolTipText = "This will allow you to create a new Python graph using AI."
        '
        'mnuGraphCreate
        '
        Me.mnuGraphCreate.Image = My.Resources.Resources.NewReportHS
        Me.mnuGraphCreate.Name = "mnuGraphCreate"
        Me.mnuGraphCreate.Size = New System.Drawing.Size(169, 22)
        Me.mnuGraphCreate.Text = "&Create Manually..."
        Me.mnuGraphCreate.ToolTipText = "This will allow you to create a new graph using Python."
        '
        'mnuGraphEdit
        '
        Me.mnuGraphEdit.Image = My.Resources.Resources.PropertiesHS
        Me.mnuGraphEdit.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.mnuGraphEdit.Name = "mnuGraphEdit"
        Me.mnuGraphEdit.Size = New System.Drawing.Size(169, 22)
        Me.mnuGraphEdit.Text = "&Edit..."
        Me.mnuGraphEdit.ToolTipText = "Edit saved Python graph script with text editor;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you must be logged in as Supervisor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to edit Shared reports/exports"
        '
        'mnuGraphDelete
        '
        Me.mnuGraphDelete.Image = My.Resources.Resources.deletehs
        Me.mnuGraphDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuGraphDelete.Name = "mnuGraphDelete"
        Me.mnuGraphDelete.Size = New System.Drawing.Size(169, 22)
        Me.mnuGraphDelete.Text = "&Delete..."
        Me.mnuGraphDelete.ToolTipText = "Select one or more saved Python graphs to delete"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(166, 6)
        '
        'mnuGIS
        '
        Me.mnuGIS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGISPnts, Me.mnuGISGrid, Me.mnuGISBoth, Me.ToolStripSeparator29, Me.mnuGISStations, Me.mnuGISEmpty, Me.mnuGISOpen, Me.mnuSavedMaps})
        Me.mnuGIS.Name = "mnuGIS"
        Me.mnuGIS.Size = New System.Drawing.Size(48, 19)
        Me.mnuGIS.Text = "&Maps"
        Me.mnuGIS.ToolTipText = "Display summary data in GIS map"
        '
        'mnuGISPnts
        '
        Me.mnuGISPnts.Image = CType(resources.GetObject("mnuGISPnts.Image"), System.Drawing.Image)
        Me.mnuGISPnts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISPnts.Name = "mnuGISPnts"
        Me.mnuGISPnts.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuGISPnts.Size = New System.Drawing.Size(220, 22)
        Me.mnuGISPnts.Text = "&Points"
        Me.mnuGISPnts.ToolTipText = "Display GIS map where the size of points " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "indicate the magnitude of the observations"
        '
        'mnuGISGrid
        '
        Me.mnuGISGrid.Image = CType(resources.GetObject("mnuGISGrid.Image"), System.Drawing.Image)
        Me.mnuGISGrid.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISGrid.Name = "mnuGISGrid"
        Me.mnuGISGrid.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuGISGrid.Size = New System.Drawing.Size(220, 22)
        Me.mnuGISGrid.Text = "&Grid"
        Me.mnuGISGrid.ToolTipText = "Display summary data in GIS map " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "using an interpolated grid"
        '
        'mnuGISBoth
        '
        Me.mnuGISBoth.Image = CType(resources.GetObject("mnuGISBoth.Image"), System.Drawing.Image)
        Me.mnuGISBoth.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISBoth.Name = "mnuGISBoth"
        Me.mnuGISBoth.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuGISBoth.Size = New System.Drawing.Size(220, 22)
        Me.mnuGISBoth.Text = "P&oints && Grid"
        Me.mnuGISBoth.ToolTipText = "Display summary data in GIS map using " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "both symbols and interpolated grid"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(217, 6)
        '
        'mnuGISStations
        '
        Me.mnuGISStations.Image = My.Resources.Resources.SearchWebHS
        Me.mnuGISStations.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISStations.Name = "mnuGISStations"
        Me.mnuGISStations.Size = New System.Drawing.Size(220, 22)
        Me.mnuGISStations.Text = "&Show Stations"
        Me.mnuGISStations.ToolTipText = "Open the GIS form and display all stations by type"
        '
        'mnuGISEmpty
        '
        Me.mnuGISEmpty.Image = CType(resources.GetObject("mnuGISEmpty.Image"), System.Drawing.Image)
        Me.mnuGISEmpty.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISEmpty.Name = "mnuGISEmpty"
        Me.mnuGISEmpty.Size = New System.Drawing.Size(220, 22)
        Me.mnuGISEmpty.Text = "&Empty Map"
        Me.mnuGISEmpty.ToolTipText = "Display an empty GIS map"
        '
        'mnuGISOpen
        '
        Me.mnuGISOpen.Image = My.Resources.Resources.openfolderhs
        Me.mnuGISOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISOpen.Name = "mnuGISOpen"
        Me.mnuGISOpen.Size = New System.Drawing.Size(220, 22)
        Me.mnuGISOpen.Text = "Open &Map"
        Me.mnuGISOpen.ToolTipText = "Open a previously saved WRDB GIS file"
        '
        'mnuSavedMaps
        '
        Me.mnuSavedMaps.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMapAI, Me.mnuMapCreate, Me.mnuMapEdit, Me.mnuMapDelete, Me.ToolStripSeparator34})
        Me.mnuSavedMaps.Image = My.Resources.Resources.MapTileLayer
        Me.mnuSavedMaps.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSavedMaps.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuSavedMaps.Name = "mnuSavedMaps"
        Me.mnuSavedMaps.Size = New System.Drawing.Size(220, 22)
        Me.mnuSavedMaps.Text = "Sa&ved Maps"
        Me.mnuSavedMaps.ToolTipText = "Create, execute and manage saved maps"
        '
        'mnuMapAI
        '
        Me.mnuMapAI.Image = My.Resources.Resources.ai3
        Me.mnuMapAI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMapAI.Name = "mnuMapAI"
        Me.mnuMapAI.Size = New System.Drawing.Size(169, 22)
        Me.mnuMapAI.Text = "Create with &AI..."
        Me.mnuMapAI.ToolTipText = "This will allow you to create a new Python map using AI."
        '
        'mnuMapCreate
        '
        Me.mnuMapCreate.Image = My.Resources.Resources.NewReportHS
        Me.mnuMapCreate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMapCreate.Name = "mnuMapCreate"
        Me.mnuMapCreate.Size = New System.Drawing.Size(169, 22)
        Me.mnuMapCreate.Text = "&Create Manually..."
        Me.mnuMapCreate.ToolTipText = "This will allow you to create a new map using Python."
        '
        'mnuMapEdit
        '
        Me.mnuMapEdit.Image = My.Resources.Resources.PropertiesHS
        Me.mnuMapEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuMapEdit.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.mnuMapEdit.Name = "mnuMapEdit"
    End Sub

End Class
