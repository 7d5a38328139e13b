Partial Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmExportLSPC))
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As DataGridViewCellStyle = New DataGridViewCellStyle()
        TabMain = New TabControl()
        TabPage4 = New TabPage()
        TableLayoutPanel4 = New TableLayoutPanel()
        Label3 = New Label()
        TabPage3 = New TabPage()
        TableLayoutPanel5 = New TableLayoutPanel()
        dgModelParm = New DataGridView()
        Label9 = New Label()
        TabPage8 = New TabPage()
        TableLayoutPanel6 = New TableLayoutPanel()
        dgSummary = New DataGridView()
        Label10 = New Label()
        TabPage1 = New TabPage()
        TableLayoutPanel7 = New TableLayoutPanel()
        dgStations = New DataGridView()
        Label11 = New Label()
        TabPage2 = New TabPage()
        TableLayoutPanel8 = New TableLayoutPanel()
        dgPCodes = New DataGridView()
        Label12 = New Label()
        Label4 = New Label()
        txtLoadMult = New TextBox()
        Label1 = New Label()
        txtMult = New TextBox()
        txtFlowMult = New TextBox()
        Label5 = New Label()
        Label2 = New Label()
        cboFlowPCode = New ComboBox()
        TabPage12 = New TabPage()
        TableLayoutPanel12 = New TableLayoutPanel()
        Label17 = New Label()
        Label18 = New Label()
        Label19 = New Label()
        Label20 = New Label()
        Label21 = New Label()
        Label22 = New Label()
        Label23 = New Label()
        Label24 = New Label()
        Label25 = New Label()
        Label26 = New Label()
        Label27 = New Label()
        Label28 = New Label()
        Label29 = New Label()
        Label30 = New Label()
        cboNOrgan = New ComboBox()
        cboNH3 = New ComboBox()
        cboNOX = New ComboBox()
        cboNTotal = New ComboBox()
        cboPTotal = New ComboBox()
        cboPOrtho = New ComboBox()
        cboPOrgan = New ComboBox()
        txtNOrgan = New TextBox()
        txtNH3 = New TextBox()
        txtNOX = New TextBox()
        TextBox4 = New TextBox()
        TextBox5 = New TextBox()
        txtPOrtho = New TextBox()
        txtPOrgan = New TextBox()
        TabPage10 = New TabPage()
        TableLayoutPanel9 = New TableLayoutPanel()
        dgDefaults = New DataGridView()
        Label13 = New Label()
        TabPage5 = New TabPage()
        TabPreview = New TabControl()
        TabPage9 = New TabPage()
        TableLayoutPanel1 = New TableLayoutPanel()
        lblMaxMissing = New Label()
        txtMaxMissing = New TextBox()
        chkAddMissing = New CheckBox()
        chkStairstep = New CheckBox()
        Label6 = New Label()
        dtStartDate = New DateTimePicker()
        dtEndDate = New DateTimePicker()
        Label7 = New Label()
        Label8 = New Label()
        lblOutlier = New Label()
        txtOutlier = New TextBox()
        chkOutlier = New CheckBox()
        TabPage13 = New TabPage()
        TableLayoutPanel13 = New TableLayoutPanel()
        dgCrosstabRaw = New DataGridView()
        btnRefreshRaw = New Button()
        TabPage11 = New TabPage()
        TableLayoutPanel10 = New TableLayoutPanel()
        cboStatistic = New ComboBox()
        cboStationID = New ComboBox()
        Label15 = New Label()
        Label16 = New Label()
        Label31 = New Label()
        cboStatType = New ComboBox()
        btnRefreshStats = New Button()
        TabStationStats = New TabControl()
        TabPage14 = New TabPage()
        dgStationStats = New DataGridView()
        TabPage15 = New TabPage()
        zgStationStats = New ZedGraph.ZedGraphControl()
        TabPage6 = New TabPage()
        TableLayoutPanel2 = New TableLayoutPanel()
        Panel1 = New Panel()
        lnkWarnings = New LinkLabel()
        btnExcel = New Button()
        btnRefresh = New Button()
        btnSort = New Button()
        btnPreview = New Button()
        lblOutliersFound = New Label()
        dgCrosstabProc = New DataGridView()
        TableLayoutPanel11 = New TableLayoutPanel()
        Label14 = New Label()
        lblLegendFound = New Label()
        lblLegendMissing = New Label()
        lblLegendAverage = New Label()
        lblLegendMonthly = New Label()
        lblLegendNoConc = New Label()
        lblLegendNoFlow = New Label()
        lblLegendZeroFlow = New Label()
        lblLegendOutlier = New Label()
        lblLegendSpeciation = New Label()
        lblLegendDefaults = New Label()
        lblLegendComputed = New Label()
        TabPage7 = New TabPage()
        TableLayoutPanel3 = New TableLayoutPanel()
        btnTimeseries = New Button()
        dgTimeseries = New DataGridView()
        btnClearGrid = New Button()
        btnClearTable = New Button()
        btnClose = New Button()
        btnReset = New Button()
        HelpProvider1 = New HelpProvider()
        btnOpenMDB = New Button()
        ToolTip1 = New ToolTip(components)
        TableLayoutPanel14 = New TableLayoutPanel()
        TabMain.SuspendLayout()
        TabPage4.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        TabPage3.SuspendLayout()
        TableLayoutPanel5.SuspendLayout()
        CType(dgModelParm, ComponentModel.ISupportInitialize).BeginInit()
        TabPage8.SuspendLayout()
        TableLayoutPanel6.SuspendLayout()
        CType(dgSummary, ComponentModel.ISupportInitialize).BeginInit()
        TabPage1.SuspendLayout()
        TableLayoutPanel7.SuspendLayout()
        CType(dgStations, ComponentModel.ISupportInitialize).BeginInit()
        TabPage2.SuspendLayout()
        TableLayoutPanel8.SuspendLayout()
        CType(dgPCodes, ComponentModel.ISupportInitialize).BeginInit()
        TabPage12.SuspendLayout()
        TableLayoutPanel12.SuspendLayout()
        TabPage10.SuspendLayout()
        TableLayoutPanel9.SuspendLayout()
        CType(dgDefaults, ComponentModel.ISupportInitialize).BeginInit()
        TabPage5.SuspendLayout()
        TabPreview.SuspendLayout()
        TabPage9.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        TabPage13.SuspendLayout()
        TableLayoutPanel13.SuspendLayout()
        CType(dgCrosstabRaw, ComponentModel.ISupportInitialize).BeginInit()
        TabPage11.SuspendLayout()
        TableLayoutPanel10.SuspendLayout()
        TabStationStats.SuspendLayout()
        TabPage14.SuspendLayout()
        CType(dgStationStats, ComponentModel.ISupportInitialize).BeginInit()
        TabPage15.SuspendLayout()
        TabPage6.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        Panel1.SuspendLayout()
        CType(dgCrosstabProc, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel11.SuspendLayout()
        TabPage7.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        CType(dgTimeseries, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel14.SuspendLayout()
        SuspendLayout()
        ' TabMain
        TabMain.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel14.SetColumnSpan(TabMain, 3)
        TabMain.Controls.Add(TabPage4)
        TabMain.Controls.Add(TabPage3)
        TabMain.Controls.Add(TabPage8)
        TabMain.Controls.Add(TabPage1)
        TabMain.Controls.Add(TabPage2)
        TabMain.Controls.Add(TabPage12)
        TabMain.Controls.Add(TabPage10)
        TabMain.Controls.Add(TabPage5)
        TabMain.HotTrack = True
        TabMain.ItemSize = New Size(68, 30)
        TabMain.Location = New Point(3, 3)
        TabMain.Name = "TabMain"
        TabMain.SelectedIndex = 0
        TabMain.Size = New Size(801, 519)
        TabMain.TabIndex = 0
        ' TabPage4
        TabPage4.Controls.Add(TableLayoutPanel4)
        TabPage4.Location = New Point(4, 34)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New Padding(3)
        TabPage4.Size = New Size(793, 481)
        TabPage4.TabIndex = 0
        TabPage4.Text = "Introduction"
        TabPage4.UseVisualStyleBackColor = True
        ' TableLayoutPanel4
        TableLayoutPanel4.ColumnCount = 2
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 62.97968F))
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 37.02032F))
        TableLayoutPanel4.Controls.Add(Label3, 0, 0)
        TableLayoutPanel4.Dock = DockStyle.Fill
        TableLayoutPanel4.Location = New Point(3, 3)
        TableLayoutPanel4.Name = "TableLayoutPanel4"
        TableLayoutPanel4.RowCount = 4
        TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Absolute, 23F))
        TableLayoutPanel4.Size = New Size(787, 475)
        TableLayoutPanel4.TabIndex = 0
        ' Label3
        Label3.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label3.BackColor = SystemColors.Info
        Label3.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel4.SetColumnSpan(Label3, 2)
        Label3.Location = New Point(3, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(781, 475)
        Label3.TabIndex = 0
        Label3.Text = resources.GetString("Label3.Text")
        ' TabPage3
        TabPage3.Controls.Add(TableLayoutPanel5)
        TabPage3.Location = New Point(4, 34)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New Padding(3)
        TabPage3.Size = New Size(793, 481)
        TabPage3.TabIndex = 1
        TabPage3.Text = "LSPC Parameters"
        TabPage3.UseVisualStyleBackColor = True
        ' TableLayoutPanel5
        TableLayoutPanel5.ColumnCount = 1
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel5.Controls.Add(dgModelParm, 0, 1)
        TableLayoutPanel5.Controls.Add(Label9, 0, 0)
        TableLayoutPanel5.Dock = DockStyle.Fill
        TableLayoutPanel5.Location = New Point(3, 3)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 2
        TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Absolute, 69F))
        TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Percent, 60F))
        TableLayoutPanel5.Size = New Size(787, 475)
        TableLayoutPanel5.TabIndex = 0
        ' dgModelParm
        dgModelParm.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = SystemColors.Control
        DataGridViewCellStyle1.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle1.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.True
        dgModelParm.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        dgModelParm.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = SystemColors.Window
        DataGridViewCellStyle2.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle2.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.False
        dgModelParm.DefaultCellStyle = DataGridViewCellStyle2
        dgModelParm.Location = New Point(3, 72)
        dgModelParm.Name = "dgModelParm"
        dgModelParm.ReadOnly = True
        dgModelParm.ShowCellToolTips = False
        dgModelParm.Size = New Size(781, 400)
        dgModelParm.TabIndex = 1
        ' Label9
        Label9.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label9.BackColor = SystemColors.Info
        Label9.BorderStyle = BorderStyle.Fixed3D
        Label9.Location = New Point(3, 0)
        Label9.Name = "Label9"
        Label9.Size = New Size(781, 69)
        Label9.TabIndex = 0
        Label9.Text = "This tab shows read-only views of the two tables in your LSPC database that identify the parameters to be modeled."
        Label9.TextAlign = ContentAlignment.MiddleLeft
        ' TabPage8
        TabPage8.Controls.Add(TableLayoutPanel6)
        TabPage8.Location = New Point(4, 34)
        TabPage8.Name = "TabPage8"
        TabPage8.Padding = New Padding(3)
        TabPage8.Size = New Size(793, 481)
        TabPage8.TabIndex = 2
        TabPage8.Text = "WRDB Summary"
        TabPage8.UseVisualStyleBackColor = True
        ' TableLayoutPanel6
        TableLayoutPanel6.ColumnCount = 1
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel6.Controls.Add(dgSummary, 0, 1)
        TableLayoutPanel6.Controls.Add(Label10, 0, 0)
        TableLayoutPanel6.Dock = DockStyle.Fill
        TableLayoutPanel6.Location = New Point(3, 3)
        TableLayoutPanel6.Name = "TableLayoutPanel6"
        TableLayoutPanel6.RowCount = 2
        TableLayoutPanel6.RowStyles.Add(New RowStyle(SizeType.Absolute, 69F))
        TableLayoutPanel6.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel6.Size = New Size(787, 475)
        TableLayoutPanel6.TabIndex = 0
        ' dgSummary
        dgSummary.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = SystemColors.Control
        DataGridViewCellStyle3.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle3.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = DataGridViewTriState.True
        dgSummary.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        dgSummary.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = SystemColors.Window
        DataGridViewCellStyle4.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle4.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = DataGridViewTriState.False
        dgSummary.DefaultCellStyle = DataGridViewCellStyle4
        dgSummary.Location = New Point(3, 72)
        dgSummary.Name = "dgSummary"
        dgSummary.ReadOnly = True
        dgSummary.ShowCellToolTips = False
        dgSummary.Size = New Size(781, 400)
        dgSummary.TabIndex = 1
        ' Label10
        Label10.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label10.BackColor = SystemColors.Info
        Label10.BorderStyle = BorderStyle.Fixed3D
        Label10.Location = New Point(3, 0)
        Label10.Name = "Label10"
        Label10.Size = New Size(781, 69)
        Label10.TabIndex = 0
        Label10.Text = resources.GetString("Label10.Text")
        Label10.TextAlign = ContentAlignment.MiddleLeft
        ' TabPage1
        TabPage1.Controls.Add(TableLayoutPanel7)
        TabPage1.Location = New Point(4, 34)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(3)
        TabPage1.Size = New Size(793, 481)
        TabPage1.TabIndex = 3
        TabPage1.Text = "Stations"
        TabPage1.UseVisualStyleBackColor = True
        ' TableLayoutPanel7
        TableLayoutPanel7.ColumnCount = 1
        TableLayoutPanel7.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel7.Controls.Add(dgStations, 0, 1)
        TableLayoutPanel7.Controls.Add(Label11, 0, 0)
        TableLayoutPanel7.Dock = DockStyle.Fill
        TableLayoutPanel7.Location = New Point(3, 3)
        TableLayoutPanel7.Name = "TableLayoutPanel7"
        TableLayoutPanel7.RowCount = 2
        TableLayoutPanel7.RowStyles.Add(New RowStyle(SizeType.Absolute, 69F))
        TableLayoutPanel7.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel7.Size = New Size(787, 475)
        TableLayoutPanel7.TabIndex = 0
        ' dgStations
        dgStations.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = SystemColors.Control
        DataGridViewCellStyle5.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle5.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = DataGridViewTriState.True
        dgStations.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        dgStations.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = SystemColors.Window
        DataGridViewCellStyle6.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle6.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = DataGridViewTriState.False
        dgStations.DefaultCellStyle = DataGridViewCellStyle6
        dgStations.Location = New Point(3, 72)
        dgStations.Name = "dgStations"
        dgStations.ShowCellToolTips = False
        dgStations.Size = New Size(781, 400)
        dgStations.TabIndex = 1
        ' Label11
        Label11.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label11.BackColor = SystemColors.Info
        Label11.BorderStyle = BorderStyle.Fixed3D
        Label11.Location = New Point(3, 0)
        Label11.Name = "Label11"
        Label11.Size = New Size(781, 69)
        Label11.TabIndex = 0
        Label11.Text = resources.GetString("Label11.Text")
        Label11.TextAlign = ContentAlignment.MiddleLeft
        ' TabPage2
        TabPage2.Controls.Add(TableLayoutPanel8)
        TabPage2.Location = New Point(4, 34)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New Padding(3)
        TabPage2.Size = New Size(793, 481)
        TabPage2.TabIndex = 4
        TabPage2.Text = "PCodes"
        TabPage2.UseVisualStyleBackColor = True
        ' TableLayoutPanel8
        TableLayoutPanel8.ColumnCount = 2
        TableLayoutPanel8.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel8.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel8.Controls.Add(dgPCodes, 0, 5)
        TableLayoutPanel8.Controls.Add(Label12, 0, 0)
        TableLayoutPanel8.Controls.Add(Label4, 0, 4)
        TableLayoutPanel8.Controls.Add(txtLoadMult, 1, 4)
        TableLayoutPanel8.Controls.Add(Label1, 0, 3)
        TableLayoutPanel8.Controls.Add(txtMult, 1, 3)
        TableLayoutPanel8.Controls.Add(txtFlowMult, 1, 2)
        TableLayoutPanel8.Controls.Add(Label5, 0, 2)
        TableLayoutPanel8.Controls.Add(Label2, 0, 1)
        TableLayoutPanel8.Controls.Add(cboFlowPCode, 1, 1)
        TableLayoutPanel8.Dock = DockStyle.Fill
        TableLayoutPanel8.Location = New Point(3, 3)
        TableLayoutPanel8.Name = "TableLayoutPanel8"
        TableLayoutPanel8.RowCount = 6
        TableLayoutPanel8.RowStyles.Add(New RowStyle(SizeType.Absolute, 69F))
        TableLayoutPanel8.RowStyles.Add(New RowStyle())
        TableLayoutPanel8.RowStyles.Add(New RowStyle())
        TableLayoutPanel8.RowStyles.Add(New RowStyle())
        TableLayoutPanel8.RowStyles.Add(New RowStyle())
        TableLayoutPanel8.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel8.RowStyles.Add(New RowStyle(SizeType.Absolute, 23F))
        TableLayoutPanel8.Size = New Size(787, 475)
        TableLayoutPanel8.TabIndex = 0
        ' dgPCodes
        dgPCodes.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = SystemColors.Control
        DataGridViewCellStyle7.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle7.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = DataGridViewTriState.True
        dgPCodes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        dgPCodes.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        TableLayoutPanel8.SetColumnSpan(dgPCodes, 2)
        DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = SystemColors.Window
        DataGridViewCellStyle8.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle8.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = DataGridViewTriState.False
        dgPCodes.DefaultCellStyle = DataGridViewCellStyle8
        dgPCodes.Location = New Point(3, 188)
        dgPCodes.Name = "dgPCodes"
        dgPCodes.ShowCellToolTips = False
        dgPCodes.Size = New Size(781, 284)
        dgPCodes.TabIndex = 9
        ' Label12
        Label12.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label12.BackColor = SystemColors.Info
        Label12.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel8.SetColumnSpan(Label12, 2)
        Label12.Location = New Point(3, 0)
        Label12.Name = "Label12"
        Label12.Size = New Size(781, 69)
        Label12.TabIndex = 0
        Label12.Text = "This tab maps the PCodes used in the WRDB project files with the parameter codes used in the LSPCv4 Access MDB file.  This step will not allow a user to select a WRDB PCode more than once."
        Label12.TextAlign = ContentAlignment.MiddleLeft
        ' Label4
        Label4.Anchor = AnchorStyles.Left
        Label4.AutoSize = True
        Label4.Location = New Point(3, 163)
        Label4.Name = "Label4"
        Label4.Size = New Size(222, 15)
        Label4.TabIndex = 7
        Label4.Text = "WRDB &Load to LSPC cfs*mg/L multiplier:"
        ' txtLoadMult
        txtLoadMult.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtLoadMult, "Enter the multiplier to convert WRDB load units to mg/L*cfs (which is required by LSPC). For example, if WRDB load data are measured in kg/d, enter 0.4087 to get mg/L*cfs.")
        txtLoadMult.Location = New Point(304, 159)
        txtLoadMult.Name = "txtLoadMult"
        HelpProvider1.SetShowHelp(txtLoadMult, True)
        txtLoadMult.Size = New Size(480, 23)
        txtLoadMult.TabIndex = 8
        ' Label1
        Label1.Anchor = AnchorStyles.Left
        Label1.AutoSize = True
        Label1.Location = New Point(3, 134)
        Label1.Name = "Label1"
        Label1.Size = New Size(295, 15)
        Label1.TabIndex = 5
        Label1.Text = "&Concentration-flow multiplier to compute WRDB load:"
        ' txtMult
        txtMult.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtMult, resources.GetString("txtMult.HelpString"))
        txtMult.Location = New Point(304, 130)
        txtMult.Name = "txtMult"
        HelpProvider1.SetShowHelp(txtMult, True)
        txtMult.Size = New Size(480, 23)
        txtMult.TabIndex = 6
        ' txtFlowMult
        txtFlowMult.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtFlowMult, "Enter the multiplier to convert WRDB flow units to cfs (which is required by LSPC). For example, if WRDB flow data are measured in mgd, enter 1.5472 to get cfs.")
        txtFlowMult.Location = New Point(304, 101)
        txtFlowMult.Name = "txtFlowMult"
        HelpProvider1.SetShowHelp(txtFlowMult, True)
        txtFlowMult.Size = New Size(480, 23)
        txtFlowMult.TabIndex = 4
        ' Label5
        Label5.Anchor = AnchorStyles.Left
        Label5.AutoSize = True
        Label5.Location = New Point(3, 105)
        Label5.Name = "Label5"
        Label5.Size = New Size(187, 15)
        Label5.TabIndex = 3
        Label5.Text = "WRDB &Flow to LSPC cfs multiplier:"
        ' Label2
        Label2.Anchor = AnchorStyles.Left
        Label2.AutoSize = True
        Label2.Location = New Point(3, 76)
        Label2.Name = "Label2"
        Label2.Size = New Size(191, 15)
        Label2.TabIndex = 1
        Label2.Text = "WRDB &PCode associated with flow:"
        ' cboFlowPCode
        cboFlowPCode.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboFlowPCode.DropDownStyle = ComboBoxStyle.DropDownList
        cboFlowPCode.FormattingEnabled = True
        cboFlowPCode.Location = New Point(304, 72)
        cboFlowPCode.Name = "cboFlowPCode"
        cboFlowPCode.Size = New Size(480, 23)
        cboFlowPCode.TabIndex = 2
        ' TabPage12
        TabPage12.Controls.Add(TableLayoutPanel12)
        TabPage12.Location = New Point(4, 34)
        TabPage12.Name = "TabPage12"
        TabPage12.Size = New Size(793, 481)
        TabPage12.TabIndex = 5
        TabPage12.Text = "Speciation"
        TabPage12.UseVisualStyleBackColor = True
        ' TableLayoutPanel12
        TableLayoutPanel12.ColumnCount = 6
        TableLayoutPanel12.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 16.66667F))
        TableLayoutPanel12.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 16.66667F))
        TableLayoutPanel12.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 16.66667F))
        TableLayoutPanel12.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 16.66667F))
        TableLayoutPanel12.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 16.66667F))
        TableLayoutPanel12.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 16.66667F))
        TableLayoutPanel12.Controls.Add(Label17, 0, 0)
        TableLayoutPanel12.Controls.Add(Label18, 0, 1)
        TableLayoutPanel12.Controls.Add(Label19, 1, 1)
        TableLayoutPanel12.Controls.Add(Label20, 2, 1)
        TableLayoutPanel12.Controls.Add(Label21, 3, 1)
        TableLayoutPanel12.Controls.Add(Label22, 4, 1)
        TableLayoutPanel12.Controls.Add(Label23, 5, 1)
        TableLayoutPanel12.Controls.Add(Label24, 0, 2)
        TableLayoutPanel12.Controls.Add(Label25, 3, 2)
        TableLayoutPanel12.Controls.Add(Label26, 0, 5)
        TableLayoutPanel12.Controls.Add(Label27, 3, 5)
        TableLayoutPanel12.Controls.Add(Label28, 0, 3)
        TableLayoutPanel12.Controls.Add(Label29, 0, 4)
        TableLayoutPanel12.Controls.Add(Label30, 3, 3)
        TableLayoutPanel12.Controls.Add(cboNOrgan, 1, 2)
        TableLayoutPanel12.Controls.Add(cboNH3, 1, 3)
        TableLayoutPanel12.Controls.Add(cboNOX, 1, 4)
        TableLayoutPanel12.Controls.Add(cboNTotal, 1, 5)
        TableLayoutPanel12.Controls.Add(cboPTotal, 4, 5)
        TableLayoutPanel12.Controls.Add(cboPOrtho, 4, 3)
        TableLayoutPanel12.Controls.Add(cboPOrgan, 4, 2)
        TableLayoutPanel12.Controls.Add(txtNOrgan, 2, 2)
        TableLayoutPanel12.Controls.Add(txtNH3, 2, 3)
        TableLayoutPanel12.Controls.Add(txtNOX, 2, 4)
        TableLayoutPanel12.Controls.Add(TextBox4, 2, 5)
        TableLayoutPanel12.Controls.Add(TextBox5, 5, 5)
        TableLayoutPanel12.Controls.Add(txtPOrtho, 5, 3)
        TableLayoutPanel12.Controls.Add(txtPOrgan, 5, 2)
        TableLayoutPanel12.Dock = DockStyle.Fill
        TableLayoutPanel12.Location = New Point(0, 0)
        TableLayoutPanel12.Name = "TableLayoutPanel12"
        TableLayoutPanel12.RowCount = 7
        TableLayoutPanel12.RowStyles.Add(New RowStyle(SizeType.Absolute, 69F))
        TableLayoutPanel12.RowStyles.Add(New RowStyle(SizeType.Absolute, 31F))
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel12.Size = New Size(793, 481)
        TableLayoutPanel12.TabIndex = 0
        ' Label17
        Label17.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label17.BackColor = SystemColors.Info
        Label17.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel12.SetColumnSpan(Label17, 6)
        Label17.Location = New Point(3, 0)
        Label17.Name = "Label17"
        Label17.Size = New Size(787, 69)
        Label17.TabIndex = 0
        Label17.Text = resources.GetString("Label17.Text")
        Label17.TextAlign = ContentAlignment.MiddleLeft
        ' Label18
        Label18.Anchor = AnchorStyles.None
        Label18.AutoSize = True
        Label18.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold)
        Label18.Location = New Point(38, 78)
        Label18.Name = "Label18"
        Label18.Size = New Size(55, 13)
        Label18.TabIndex = 1
        Label18.Text = "Nitrogen"
        ' Label19
        Label19.Anchor = AnchorStyles.None
        Label19.AutoSize = True
        Label19.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Underline)
        Label19.Location = New Point(170, 78)
        Label19.Name = "Label19"
        Label19.Size = New Size(55, 13)
        Label19.TabIndex = 2
        Label19.Text = "Parameter"
        ' Label20
        Label20.Anchor = AnchorStyles.None
        Label20.AutoSize = True
        Label20.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Underline)
        Label20.Location = New Point(299, 78)
        Label20.Name = "Label20"
        Label20.Size = New Size(62, 13)
        Label20.TabIndex = 3
        Label20.Text = "Percentage"
        ' Label21
        Label21.Anchor = AnchorStyles.None
        Label21.AutoSize = True
        Label21.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold)
        Label21.Location = New Point(425, 78)
        Label21.Name = "Label21"
        Label21.Size = New Size(73, 13)
        Label21.TabIndex = 4
        Label21.Text = "Phosphorus"
        ' Label22
        Label22.Anchor = AnchorStyles.None
        Label22.AutoSize = True
        Label22.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Underline)
        Label22.Location = New Point(566, 78)
        Label22.Name = "Label22"
        Label22.Size = New Size(55, 13)
        Label22.TabIndex = 5
        Label22.Text = "Parameter"
        ' Label23
        Label23.Anchor = AnchorStyles.None
        Label23.AutoSize = True
        Label23.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Underline)
        Label23.Location = New Point(695, 78)
        Label23.Name = "Label23"
        Label23.Size = New Size(62, 13)
        Label23.TabIndex = 6
        Label23.Text = "Percentage"
        ' Label24
        Label24.Anchor = AnchorStyles.None
        Label24.AutoSize = True
        Label24.Location = New Point(41, 107)
        Label24.Name = "Label24"
        Label24.Size = New Size(49, 15)
        Label24.TabIndex = 7
        Label24.Text = "Organic"
        ' Label25
        Label25.Anchor = AnchorStyles.None
        Label25.AutoSize = True
        Label25.Location = New Point(437, 107)
        Label25.Name = "Label25"
        Label25.Size = New Size(49, 15)
        Label25.TabIndex = 10
        Label25.Text = "Organic"
        ' Label26
        Label26.Anchor = AnchorStyles.None
        Label26.AutoSize = True
        Label26.Location = New Point(50, 194)
        Label26.Name = "Label26"
        Label26.Size = New Size(32, 15)
        Label26.TabIndex = 22
        Label26.Text = "Total"
        ' Label27
        Label27.Anchor = AnchorStyles.None
        Label27.AutoSize = True
        Label27.Location = New Point(446, 194)
        Label27.Name = "Label27"
        Label27.Size = New Size(32, 15)
        Label27.TabIndex = 25
        Label27.Text = "Total"
        ' Label28
        Label28.Anchor = AnchorStyles.None
        Label28.AutoSize = True
        Label28.Location = New Point(36, 136)
        Label28.Name = "Label28"
        Label28.Size = New Size(60, 15)
        Label28.TabIndex = 13
        Label28.Text = "Ammonia"
        ' Label29
        Label29.Anchor = AnchorStyles.None
        Label29.AutoSize = True
        Label29.Location = New Point(50, 165)
        Label29.Name = "Label29"
        Label29.Size = New Size(32, 15)
        Label29.TabIndex = 19
        Label29.Text = "NOX"
        ' Label30
        Label30.Anchor = AnchorStyles.None
        Label30.AutoSize = True
        Label30.Location = New Point(443, 136)
        Label30.Name = "Label30"
        Label30.Size = New Size(38, 15)
        Label30.TabIndex = 16
        Label30.Text = "Ortho"
        ' cboNOrgan
        cboNOrgan.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboNOrgan.DropDownStyle = ComboBoxStyle.DropDownList
        cboNOrgan.FormattingEnabled = True
        cboNOrgan.Location = New Point(135, 103)
        cboNOrgan.Name = "cboNOrgan"
        cboNOrgan.Size = New Size(126, 23)
        cboNOrgan.TabIndex = 8
        ' cboNH3
        cboNH3.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboNH3.DropDownStyle = ComboBoxStyle.DropDownList
        cboNH3.FormattingEnabled = True
        cboNH3.Location = New Point(135, 132)
        cboNH3.Name = "cboNH3"
        cboNH3.Size = New Size(126, 23)
        cboNH3.TabIndex = 14
        ' cboNOX
        cboNOX.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboNOX.DropDownStyle = ComboBoxStyle.DropDownList
        cboNOX.FormattingEnabled = True
        cboNOX.Location = New Point(135, 161)
        cboNOX.Name = "cboNOX"
        cboNOX.Size = New Size(126, 23)
        cboNOX.TabIndex = 20
        ' cboNTotal
        cboNTotal.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboNTotal.DropDownStyle = ComboBoxStyle.DropDownList
        cboNTotal.FormattingEnabled = True
        cboNTotal.Location = New Point(135, 190)
        cboNTotal.Name = "cboNTotal"
        cboNTotal.Size = New Size(126, 23)
        cboNTotal.TabIndex = 23
        ' cboPTotal
        cboPTotal.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboPTotal.DropDownStyle = ComboBoxStyle.DropDownList
        cboPTotal.FormattingEnabled = True
        cboPTotal.Location = New Point(531, 190)
        cboPTotal.Name = "cboPTotal"
        cboPTotal.Size = New Size(126, 23)
        cboPTotal.TabIndex = 26
        ' cboPOrtho
        cboPOrtho.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboPOrtho.DropDownStyle = ComboBoxStyle.DropDownList
        cboPOrtho.FormattingEnabled = True
        cboPOrtho.Location = New Point(531, 132)
        cboPOrtho.Name = "cboPOrtho"
        cboPOrtho.Size = New Size(126, 23)
        cboPOrtho.TabIndex = 17
        ' cboPOrgan
        cboPOrgan.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboPOrgan.DropDownStyle = ComboBoxStyle.DropDownList
        cboPOrgan.FormattingEnabled = True
        cboPOrgan.Location = New Point(531, 103)
        cboPOrgan.Name = "cboPOrgan"
        cboPOrgan.Size = New Size(126, 23)
        cboPOrgan.TabIndex = 11
        ' txtNOrgan
        txtNOrgan.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtNOrgan.Location = New Point(267, 103)
        txtNOrgan.Name = "txtNOrgan"
        txtNOrgan.Size = New Size(126, 23)
        txtNOrgan.TabIndex = 9
        txtNOrgan.TextAlign = HorizontalAlignment.Right
        ' txtNH3
        txtNH3.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtNH3.Location = New Point(267, 132)
        txtNH3.Name = "txtNH3"
        txtNH3.Size = New Size(126, 23)
        txtNH3.TabIndex = 15
        txtNH3.TextAlign = HorizontalAlignment.Right
        ' txtNOX
        txtNOX.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtNOX.Location = New Point(267, 161)
        txtNOX.Name = "txtNOX"
        txtNOX.Size = New Size(126, 23)
        txtNOX.TabIndex = 21
        txtNOX.TextAlign = HorizontalAlignment.Right
        ' TextBox4
        TextBox4.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TextBox4.Location = New Point(267, 190)
        TextBox4.Name = "TextBox4"
        TextBox4.ReadOnly = True
        TextBox4.Size = New Size(126, 23)
        TextBox4.TabIndex = 24
        TextBox4.Text = "100"
        TextBox4.TextAlign = HorizontalAlignment.Right
        ' TextBox5
        TextBox5.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TextBox5.Location = New Point(663, 190)
        TextBox5.Name = "TextBox5"
        TextBox5.ReadOnly = True
        TextBox5.Size = New Size(127, 23)
        TextBox5.TabIndex = 27
        TextBox5.Text = "100"
        TextBox5.TextAlign = HorizontalAlignment.Right
        ' txtPOrtho
        txtPOrtho.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtPOrtho.Location = New Point(663, 132)
        txtPOrtho.Name = "txtPOrtho"
        txtPOrtho.Size = New Size(127, 23)
        txtPOrtho.TabIndex = 18
        txtPOrtho.TextAlign = HorizontalAlignment.Right
        ' txtPOrgan
        txtPOrgan.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtPOrgan.Location = New Point(663, 103)
        txtPOrgan.Name = "txtPOrgan"
        txtPOrgan.Size = New Size(127, 23)
        txtPOrgan.TabIndex = 12
        txtPOrgan.TextAlign = HorizontalAlignment.Right
        ' TabPage10
        TabPage10.Controls.Add(TableLayoutPanel9)
        TabPage10.Location = New Point(4, 34)
        TabPage10.Name = "TabPage10"
        TabPage10.Padding = New Padding(3)
        TabPage10.Size = New Size(793, 481)
        TabPage10.TabIndex = 6
        TabPage10.Text = "Global Defaults"
        TabPage10.UseVisualStyleBackColor = True
        ' TableLayoutPanel9
        TableLayoutPanel9.ColumnCount = 1
        TableLayoutPanel9.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel9.Controls.Add(dgDefaults, 0, 1)
        TableLayoutPanel9.Controls.Add(Label13, 0, 0)
        TableLayoutPanel9.Dock = DockStyle.Fill
        TableLayoutPanel9.Location = New Point(3, 3)
        TableLayoutPanel9.Name = "TableLayoutPanel9"
        TableLayoutPanel9.RowCount = 2
        TableLayoutPanel9.RowStyles.Add(New RowStyle(SizeType.Absolute, 69F))
        TableLayoutPanel9.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel9.Size = New Size(787, 475)
        TableLayoutPanel9.TabIndex = 0
        ' dgDefaults
        dgDefaults.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridViewCellStyle9.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = SystemColors.Control
        DataGridViewCellStyle9.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle9.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = DataGridViewTriState.True
        dgDefaults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        dgDefaults.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = SystemColors.Window
        DataGridViewCellStyle10.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle10.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = DataGridViewTriState.False
        dgDefaults.DefaultCellStyle = DataGridViewCellStyle10
        dgDefaults.Location = New Point(3, 72)
        dgDefaults.Name = "dgDefaults"
        dgDefaults.ShowCellToolTips = False
        dgDefaults.Size = New Size(781, 400)
        dgDefaults.TabIndex = 1
        ' Label13
        Label13.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label13.BackColor = SystemColors.Info
        Label13.BorderStyle = BorderStyle.Fixed3D
        Label13.Location = New Point(3, 0)
        Label13.Name = "Label13"
        Label13.Size = New Size(781, 69)
        Label13.TabIndex = 0
        Label13.Text = "This tab allows you to specify default flows and concentrations to apply for each month when no data are available for a particular station and parameter."
        Label13.TextAlign = ContentAlignment.MiddleLeft
        ' TabPage5
        TabPage5.Controls.Add(TabPreview)
        TabPage5.Location = New Point(4, 34)
        TabPage5.Margin = New Padding(7)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New Padding(7)
        TabPage5.Size = New Size(793, 481)
        TabPage5.TabIndex = 7
        TabPage5.Text = "Preview & Export"
        TabPage5.UseVisualStyleBackColor = True
        ' TabPreview
        TabPreview.Alignment = TabAlignment.Bottom
        TabPreview.Controls.Add(TabPage9)
        TabPreview.Controls.Add(TabPage13)
        TabPreview.Controls.Add(TabPage11)
        TabPreview.Controls.Add(TabPage6)
        TabPreview.Controls.Add(TabPage7)
        TabPreview.Dock = DockStyle.Fill
        TabPreview.HotTrack = True
        TabPreview.Location = New Point(7, 7)
        TabPreview.Multiline = True
        TabPreview.Name = "TabPreview"
        TabPreview.SelectedIndex = 0
        TabPreview.Size = New Size(779, 467)
        TabPreview.TabIndex = 0
        ' TabPage9
        TabPage9.Controls.Add(TableLayoutPanel1)
        TabPage9.Location = New Point(4, 4)
        TabPage9.Name = "TabPage9"
        TabPage9.Padding = New Padding(3)
        TabPage9.Size = New Size(771, 439)
        TabPage9.TabIndex = 0
        TabPage9.Text = "Options"
        TabPage9.UseVisualStyleBackColor = True
        ' TableLayoutPanel1
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 66.03376F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 119F))
        TableLayoutPanel1.Controls.Add(lblMaxMissing, 0, 5)
        TableLayoutPanel1.Controls.Add(txtMaxMissing, 1, 5)
        TableLayoutPanel1.Controls.Add(chkAddMissing, 0, 4)
        TableLayoutPanel1.Controls.Add(chkStairstep, 0, 3)
        TableLayoutPanel1.Controls.Add(Label6, 0, 1)
        TableLayoutPanel1.Controls.Add(dtStartDate, 1, 1)
        TableLayoutPanel1.Controls.Add(dtEndDate, 1, 2)
        TableLayoutPanel1.Controls.Add(Label7, 0, 2)
        TableLayoutPanel1.Controls.Add(Label8, 0, 0)
        TableLayoutPanel1.Controls.Add(lblOutlier, 0, 7)
        TableLayoutPanel1.Controls.Add(txtOutlier, 1, 7)
        TableLayoutPanel1.Controls.Add(chkOutlier, 0, 6)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(3, 3)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 8
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 23F))
        TableLayoutPanel1.Size = New Size(765, 433)
        TableLayoutPanel1.TabIndex = 0
        ' lblMaxMissing
        lblMaxMissing.Anchor = AnchorStyles.Right
        lblMaxMissing.AutoSize = True
        lblMaxMissing.Location = New Point(308, 357)
        lblMaxMissing.Name = "lblMaxMissing"
        lblMaxMissing.Size = New Size(335, 15)
        lblMaxMissing.TabIndex = 7
        lblMaxMissing.Text = "Ma&ximum number on consecutive missing values to estimate:"
        ' txtMaxMissing
        txtMaxMissing.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtMaxMissing.Enabled = False
        HelpProvider1.SetHelpString(txtMaxMissing, "Enter the maximum number of consecutive missing values that will be filled with the average of values before and after the period. Period longer than this will remain blank.")
        txtMaxMissing.Location = New Point(649, 353)
        txtMaxMissing.Name = "txtMaxMissing"
        HelpProvider1.SetShowHelp(txtMaxMissing, True)
        txtMaxMissing.Size = New Size(113, 23)
        txtMaxMissing.TabIndex = 8
        ' chkAddMissing
        chkAddMissing.Anchor = AnchorStyles.Left
        chkAddMissing.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(chkAddMissing, 2)
        HelpProvider1.SetHelpString(chkAddMissing, resources.GetString("chkAddMissing.HelpString"))
        chkAddMissing.Location = New Point(3, 328)
        chkAddMissing.Name = "chkAddMissing"
        HelpProvider1.SetShowHelp(chkAddMissing, True)
        chkAddMissing.Size = New Size(621, 19)
        chkAddMissing.TabIndex = 6
        chkAddMissing.Text = "&Compute or assign averages to missing values for load and flow on monthly basis and perform speciation checks"
        chkAddMissing.UseVisualStyleBackColor = True
        ' chkStairstep
        chkStairstep.Anchor = AnchorStyles.Left
        chkStairstep.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(chkStairstep, 2)
        HelpProvider1.SetHelpString(chkStairstep, resources.GetString("chkStairstep.HelpString"))
        chkStairstep.Location = New Point(3, 303)
        chkStairstep.Name = "chkStairstep"
        HelpProvider1.SetShowHelp(chkStairstep, True)
        chkStairstep.Size = New Size(593, 19)
        chkStairstep.TabIndex = 5
        chkStairstep.Text = "Create &stair-step input timeseries with values at beginning and end of months (and force monthly timestep)"
        chkStairstep.UseVisualStyleBackColor = True
        ' Label6
        Label6.Anchor = AnchorStyles.Right
        Label6.AutoSize = True
        Label6.Location = New Point(565, 249)
        Label6.Name = "Label6"
        Label6.Size = New Size(78, 15)
        Label6.TabIndex = 1
        Label6.Text = "&Starting Date:"
        ' dtStartDate
        dtStartDate.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        dtStartDate.CustomFormat = "d"
        dtStartDate.Format = DateTimePickerFormat.Custom
        HelpProvider1.SetHelpString(dtStartDate, resources.GetString("dtStartDate.HelpString"))
        dtStartDate.Location = New Point(649, 245)
        dtStartDate.Name = "dtStartDate"
        HelpProvider1.SetShowHelp(dtStartDate, True)
        dtStartDate.Size = New Size(113, 23)
        dtStartDate.TabIndex = 2
        ' dtEndDate
        dtEndDate.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        dtEndDate.CustomFormat = "d"
        dtEndDate.Format = DateTimePickerFormat.Custom
        HelpProvider1.SetHelpString(dtEndDate, resources.GetString("dtEndDate.HelpString"))
        dtEndDate.Location = New Point(649, 274)
        dtEndDate.Name = "dtEndDate"
        HelpProvider1.SetShowHelp(dtEndDate, True)
        dtEndDate.Size = New Size(113, 23)
        dtEndDate.TabIndex = 4
        ' Label7
        Label7.Anchor = AnchorStyles.Right
        Label7.AutoSize = True
        Label7.Location = New Point(569, 278)
        Label7.Name = "Label7"
        Label7.Size = New Size(74, 15)
        Label7.TabIndex = 3
        Label7.Text = "&Ending Date:"
        ' Label8
        Label8.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label8.BackColor = SystemColors.Info
        Label8.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel1.SetColumnSpan(Label8, 2)
        Label8.Location = New Point(3, 0)
        Label8.Name = "Label8"
        Label8.Size = New Size(759, 242)
        Label8.TabIndex = 0
        Label8.Text = resources.GetString("Label8.Text")
        ' lblOutlier
        lblOutlier.Anchor = AnchorStyles.Right
        lblOutlier.AutoSize = True
        HelpProvider1.SetHelpString(lblOutlier, "The minimum and maximum outlier values will be determined using the computed mean value plus or minus the standard deviation times this multiplier.")
        lblOutlier.Location = New Point(352, 411)
        lblOutlier.Name = "lblOutlier"
        HelpProvider1.SetShowHelp(lblOutlier, True)
        lblOutlier.Size = New Size(291, 15)
        lblOutlier.TabIndex = 10
        lblOutlier.Text = "Standard deviation multiplier for determining &outliers:"
        ' txtOutlier
        txtOutlier.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtOutlier.Enabled = False
        HelpProvider1.SetHelpString(txtOutlier, "Enter confidence interval for determining whether observed values are statistical outliers based on normal distribution of all values for that station and parameter")
        txtOutlier.Location = New Point(649, 407)
        txtOutlier.Name = "txtOutlier"
        HelpProvider1.SetShowHelp(txtOutlier, True)
        txtOutlier.Size = New Size(113, 23)
        txtOutlier.TabIndex = 11
        ' chkOutlier
        chkOutlier.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        chkOutlier.AutoSize = True
        chkOutlier.Enabled = False
        HelpProvider1.SetHelpString(chkOutlier, "If checked, outliers are highlighted if present on the Processed Crosstab.")
        chkOutlier.Location = New Point(186, 382)
        chkOutlier.Name = "chkOutlier"
        HelpProvider1.SetShowHelp(chkOutlier, True)
        chkOutlier.Size = New Size(457, 19)
        chkOutlier.TabIndex = 9
        chkOutlier.Text = "&Highlight possible outlier values based on computed monthly parameter statistics"
        chkOutlier.UseVisualStyleBackColor = True
        ' TabPage13
        TabPage13.Controls.Add(TableLayoutPanel13)
        TabPage13.Location = New Point(4, 4)
        TabPage13.Name = "TabPage13"
        TabPage13.Padding = New Padding(6)
        TabPage13.Size = New Size(762, 425)
        TabPage13.TabIndex = 1
        TabPage13.Text = "Raw Crosstab"
        TabPage13.UseVisualStyleBackColor = True
        ' TableLayoutPanel13
        TableLayoutPanel13.ColumnCount = 1
        TableLayoutPanel13.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel13.Controls.Add(dgCrosstabRaw, 0, 0)
        TableLayoutPanel13.Controls.Add(btnRefreshRaw, 0, 1)
        TableLayoutPanel13.Dock = DockStyle.Fill
        TableLayoutPanel13.Location = New Point(6, 6)
        TableLayoutPanel13.Name = "TableLayoutPanel13"
        TableLayoutPanel13.RowCount = 2
        TableLayoutPanel13.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel13.RowStyles.Add(New RowStyle())
        TableLayoutPanel13.Size = New Size(750, 413)
        TableLayoutPanel13.TabIndex = 0
        ' dgCrosstabRaw
        DataGridViewCellStyle11.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = SystemColors.Control
        DataGridViewCellStyle11.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle11.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = DataGridViewTriState.True
        dgCrosstabRaw.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        dgCrosstabRaw.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle12.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = SystemColors.Window
        DataGridViewCellStyle12.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle12.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = DataGridViewTriState.False
        dgCrosstabRaw.DefaultCellStyle = DataGridViewCellStyle12
        dgCrosstabRaw.Dock = DockStyle.Fill
        HelpProvider1.SetHelpString(dgCrosstabRaw, "This contains a crosstab of all raw observed data. Data in this crosstab are used to compute the station statistics which may then be used to estimate missing values on the Processed Crosstab tab.")
        dgCrosstabRaw.Location = New Point(3, 3)
        dgCrosstabRaw.Name = "dgCrosstabRaw"
        dgCrosstabRaw.ShowCellToolTips = False
        HelpProvider1.SetShowHelp(dgCrosstabRaw, True)
        dgCrosstabRaw.Size = New Size(744, 374)
        dgCrosstabRaw.TabIndex = 0
        ' btnRefreshRaw
        HelpProvider1.SetHelpString(btnRefreshRaw, "This forces the raw data crosstab to be refreshed with data from the WRDB data; any edits you made to the grid will be lost.")
        btnRefreshRaw.Location = New Point(3, 383)
        btnRefreshRaw.Name = "btnRefreshRaw"
        HelpProvider1.SetShowHelp(btnRefreshRaw, True)
        btnRefreshRaw.Size = New Size(87, 27)
        btnRefreshRaw.TabIndex = 1
        btnRefreshRaw.Text = "Re&fresh"
        btnRefreshRaw.UseVisualStyleBackColor = True
        ' TabPage11
        TabPage11.Controls.Add(TableLayoutPanel10)
        TabPage11.Location = New Point(4, 4)
        TabPage11.Name = "TabPage11"
        TabPage11.Padding = New Padding(3)
        TabPage11.Size = New Size(762, 425)
        TabPage11.TabIndex = 2
        TabPage11.Text = "Station Statistics"
        TabPage11.UseVisualStyleBackColor = True
        ' TableLayoutPanel10
        TableLayoutPanel10.ColumnCount = 6
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel10.Controls.Add(cboStatistic, 5, 0)
        TableLayoutPanel10.Controls.Add(cboStationID, 1, 0)
        TableLayoutPanel10.Controls.Add(Label15, 0, 0)
        TableLayoutPanel10.Controls.Add(Label16, 4, 0)
        TableLayoutPanel10.Controls.Add(Label31, 2, 0)
        TableLayoutPanel10.Controls.Add(cboStatType, 3, 0)
        TableLayoutPanel10.Controls.Add(btnRefreshStats, 0, 2)
        TableLayoutPanel10.Controls.Add(TabStationStats, 0, 1)
        TableLayoutPanel10.Dock = DockStyle.Fill
        TableLayoutPanel10.Location = New Point(3, 3)
        TableLayoutPanel10.Name = "TableLayoutPanel10"
        TableLayoutPanel10.RowCount = 3
        TableLayoutPanel10.RowStyles.Add(New RowStyle())
        TableLayoutPanel10.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel10.RowStyles.Add(New RowStyle())
        TableLayoutPanel10.Size = New Size(756, 419)
        TableLayoutPanel10.TabIndex = 0
        ' cboStatistic
        cboStatistic.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cboStatistic.DropDownStyle = ComboBoxStyle.DropDownList
        cboStatistic.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboStatistic, "Select which statistic you want to display. Average values are used to substitute for missing values.")
        cboStatistic.Items.AddRange(New Object() {"Average", "Standard Deviation", "Minimum Value", "Maximum Value", "Number of Values", "Minimum Outlier", "Maximum Outlier", "Number of Outliers"})
        cboStatistic.Location = New Point(561, 3)
        cboStatistic.Name = "cboStatistic"
        HelpProvider1.SetShowHelp(cboStatistic, True)
        cboStatistic.Size = New Size(192, 23)
        cboStatistic.TabIndex = 5
        ' cboStationID
        cboStationID.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cboStationID.DropDownStyle = ComboBoxStyle.DropDownList
        cboStationID.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboStationID, "Select the station for which you want to display the statistics")
        cboStationID.Location = New Point(70, 3)
        cboStationID.Name = "cboStationID"
        HelpProvider1.SetShowHelp(cboStationID, True)
        cboStationID.Size = New Size(191, 23)
        cboStationID.TabIndex = 1
        ' Label15
        Label15.Anchor = AnchorStyles.Left
        Label15.AutoSize = True
        Label15.Location = New Point(3, 7)
        Label15.Name = "Label15"
        Label15.Size = New Size(61, 15)
        Label15.TabIndex = 0
        Label15.Text = "Station &ID:"
        ' Label16
        Label16.Anchor = AnchorStyles.Left
        Label16.AutoSize = True
        Label16.Location = New Point(504, 7)
        Label16.Name = "Label16"
        Label16.Size = New Size(51, 15)
        Label16.TabIndex = 4
        Label16.Text = "&Statistic:"
        ' Label31
        Label31.Anchor = AnchorStyles.Left
        Label31.AutoSize = True
        Label31.Location = New Point(267, 7)
        Label31.Name = "Label31"
        Label31.Size = New Size(34, 15)
        Label31.TabIndex = 2
        Label31.Text = "&Type:"
        ' cboStatType
        cboStatType.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cboStatType.DropDownStyle = ComboBoxStyle.DropDownList
        cboStatType.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboStatType, "Select whether statistics are to be displayed for concentrations or loads")
        cboStatType.Items.AddRange(New Object() {"Concentration", "Load"})
        cboStatType.Location = New Point(307, 3)
        cboStatType.Name = "cboStatType"
        HelpProvider1.SetShowHelp(cboStatType, True)
        cboStatType.Size = New Size(191, 23)
        cboStatType.TabIndex = 3
        ' btnRefreshStats
        TableLayoutPanel10.SetColumnSpan(btnRefreshStats, 2)
        HelpProvider1.SetHelpString(btnRefreshStats, "This forces the station statistics to be recomputed using the possibly edited values in the Raw Crosstab. These statistics are used to fill in missing values on the Processed Crosstab.")
        btnRefreshStats.Location = New Point(3, 389)
        btnRefreshStats.Name = "btnRefreshStats"
        HelpProvider1.SetShowHelp(btnRefreshStats, True)
        btnRefreshStats.Size = New Size(87, 27)
        btnRefreshStats.TabIndex = 7
        btnRefreshStats.Text = "Re&fresh"
        btnRefreshStats.UseVisualStyleBackColor = True
        ' TabStationStats
        TabStationStats.Alignment = TabAlignment.Right
        TableLayoutPanel10.SetColumnSpan(TabStationStats, 6)
        TabStationStats.Controls.Add(TabPage14)
        TabStationStats.Controls.Add(TabPage15)
        TabStationStats.Dock = DockStyle.Fill
        TabStationStats.HotTrack = True
        TabStationStats.Location = New Point(3, 32)
        TabStationStats.Multiline = True
        TabStationStats.Name = "TabStationStats"
        TabStationStats.SelectedIndex = 0
        TabStationStats.Size = New Size(750, 351)
        TabStationStats.TabIndex = 6
        ' TabPage14
        TabPage14.Controls.Add(dgStationStats)
        TabPage14.Location = New Point(4, 4)
        TabPage14.Name = "TabPage14"
        TabPage14.Padding = New Padding(3)
        TabPage14.Size = New Size(719, 343)
        TabPage14.TabIndex = 0
        TabPage14.Text = "Table"
        TabPage14.UseVisualStyleBackColor = True
        ' dgStationStats
        DataGridViewCellStyle13.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = SystemColors.Control
        DataGridViewCellStyle13.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle13.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = DataGridViewTriState.True
        dgStationStats.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        dgStationStats.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = SystemColors.Window
        DataGridViewCellStyle14.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle14.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = DataGridViewTriState.False
        dgStationStats.DefaultCellStyle = DataGridViewCellStyle14
        dgStationStats.Dock = DockStyle.Fill
        HelpProvider1.SetHelpString(dgStationStats, resources.GetString("dgStationStats.HelpString"))
        dgStationStats.Location = New Point(3, 3)
        dgStationStats.Name = "dgStationStats"
        dgStationStats.ReadOnly = True
        HelpProvider1.SetShowHelp(dgStationStats, True)
        dgStationStats.Size = New Size(713, 337)
        dgStationStats.TabIndex = 0
        ' TabPage15
        TabPage15.Controls.Add(zgStationStats)
        TabPage15.Location = New Point(4, 4)
        TabPage15.Name = "TabPage15"
        TabPage15.Padding = New Padding(3)
        TabPage15.Size = New Size(626, 230)
        TabPage15.TabIndex = 1
        TabPage15.Text = "Graph"
        TabPage15.UseVisualStyleBackColor = True
        ' zgStationStats
        zgStationStats.Dock = DockStyle.Fill
        zgStationStats.Location = New Point(3, 3)
        zgStationStats.Margin = New Padding(4, 3, 4, 3)
        zgStationStats.Name = "zgStationStats"
        zgStationStats.ScrollGrace = 0R
        zgStationStats.ScrollMaxX = 0R
        zgStationStats.ScrollMaxY = 0R
        zgStationStats.ScrollMaxY2 = 0R
        zgStationStats.ScrollMinX = 0R
        zgStationStats.ScrollMinY = 0R
        zgStationStats.ScrollMinY2 = 0R
        zgStationStats.Size = New Size(620, 224)
        zgStationStats.TabIndex = 0
        ' TabPage6
        TabPage6.Controls.Add(TableLayoutPanel2)
        TabPage6.Location = New Point(4, 4)
        TabPage6.Name = "TabPage6"
        TabPage6.Padding = New Padding(3)
        TabPage6.Size = New Size(762, 425)
        TabPage6.TabIndex = 3
        TabPage6.Text = "Processed Crosstab"
        TabPage6.UseVisualStyleBackColor = True
        ' TableLayoutPanel2
        TableLayoutPanel2.ColumnCount = 1
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.Controls.Add(Panel1, 0, 2)
        TableLayoutPanel2.Controls.Add(dgCrosstabProc, 0, 0)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel11, 0, 1)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(3, 3)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 3
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(756, 419)
        TableLayoutPanel2.TabIndex = 0
        ' Panel1
        Panel1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Panel1.Controls.Add(lnkWarnings)
        Panel1.Controls.Add(btnExcel)
        Panel1.Controls.Add(btnRefresh)
        Panel1.Controls.Add(btnSort)
        Panel1.Controls.Add(btnPreview)
        Panel1.Controls.Add(lblOutliersFound)
        Panel1.Location = New Point(3, 379)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(750, 37)
        Panel1.TabIndex = 2
        ' lnkWarnings
        lnkWarnings.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        lnkWarnings.AutoSize = True
        HelpProvider1.SetHelpString(lnkWarnings, "Click this to display the text file containing the detailed messages describing how missing values were filled in.")
        lnkWarnings.Location = New Point(483, 13)
        lnkWarnings.Name = "lnkWarnings"
        HelpProvider1.SetShowHelp(lnkWarnings, True)
        lnkWarnings.Size = New Size(105, 15)
        lnkWarnings.TabIndex = 4
        lnkWarnings.TabStop = True
        lnkWarnings.Text = "Display warnings..."
        lnkWarnings.Visible = False
        ' btnExcel
        HelpProvider1.SetHelpString(btnExcel, "Click this to send all data in the grid to Excel.")
        btnExcel.Location = New Point(192, 7)
        btnExcel.Name = "btnExcel"
        HelpProvider1.SetShowHelp(btnExcel, True)
        btnExcel.Size = New Size(87, 27)
        btnExcel.TabIndex = 2
        btnExcel.Text = "Send to &XL"
        btnExcel.UseVisualStyleBackColor = True
        ' btnRefresh
        HelpProvider1.SetHelpString(btnRefresh, "This will refresh the crosstab color scheme and reanalyze for missing data.")
        btnRefresh.Location = New Point(98, 7)
        btnRefresh.Name = "btnRefresh"
        HelpProvider1.SetShowHelp(btnRefresh, True)
        btnRefresh.Size = New Size(87, 27)
        btnRefresh.TabIndex = 1
        btnRefresh.Text = "Re&fresh"
        btnRefresh.UseVisualStyleBackColor = True
        ' btnSort
        HelpProvider1.SetHelpString(btnSort, "Click this button to resort the table; this might be necessary if you add additional records.")
        btnSort.Location = New Point(3, 7)
        btnSort.Name = "btnSort"
        HelpProvider1.SetShowHelp(btnSort, True)
        btnSort.Size = New Size(87, 27)
        btnSort.TabIndex = 0
        btnSort.Text = "&Sort"
        btnSort.UseVisualStyleBackColor = True
        ' btnPreview
        btnPreview.Anchor = AnchorStyles.Right
        HelpProvider1.SetHelpString(btnPreview, "This will fill or refill the table above with a crosstab containing the stations and PCodes you requested. The table will be highlighted to indicate problem areas that need attention.")
        btnPreview.Location = New Point(601, 7)
        btnPreview.Name = "btnPreview"
        HelpProvider1.SetShowHelp(btnPreview, True)
        btnPreview.Size = New Size(146, 27)
        btnPreview.TabIndex = 5
        btnPreview.Text = "&Generate Preview"
        btnPreview.UseVisualStyleBackColor = True
        ' lblOutliersFound
        lblOutliersFound.Anchor = AnchorStyles.Left
        lblOutliersFound.AutoSize = True
        lblOutliersFound.BackColor = Color.DarkRed
        lblOutliersFound.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold)
        lblOutliersFound.ForeColor = Color.Yellow
        lblOutliersFound.Location = New Point(287, 13)
        lblOutliersFound.Name = "lblOutliersFound"
        lblOutliersFound.Size = New Size(162, 13)
        lblOutliersFound.TabIndex = 3
        lblOutliersFound.Text = "Outliers found; check data!"
        lblOutliersFound.Visible = False
        ' dgCrosstabProc
        DataGridViewCellStyle15.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = SystemColors.Control
        DataGridViewCellStyle15.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle15.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = DataGridViewTriState.True
        dgCrosstabProc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        dgCrosstabProc.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = SystemColors.Window
        DataGridViewCellStyle16.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle16.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = DataGridViewTriState.False
        dgCrosstabProc.DefaultCellStyle = DataGridViewCellStyle16
        dgCrosstabProc.Dock = DockStyle.Fill
        HelpProvider1.SetHelpString(dgCrosstabProc, resources.GetString("dgCrosstabProc.HelpString"))
        dgCrosstabProc.Location = New Point(3, 3)
        dgCrosstabProc.Name = "dgCrosstabProc"
        dgCrosstabProc.ShowCellToolTips = False
        HelpProvider1.SetShowHelp(dgCrosstabProc, True)
        dgCrosstabProc.Size = New Size(750, 340)
        dgCrosstabProc.TabIndex = 0
        ' TableLayoutPanel11
        TableLayoutPanel11.ColumnCount = 14
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 294F))
        TableLayoutPanel11.Controls.Add(Label14, 0, 0)
        TableLayoutPanel11.Controls.Add(lblLegendFound, 1, 0)
        TableLayoutPanel11.Controls.Add(lblLegendMissing, 3, 0)
        TableLayoutPanel11.Controls.Add(lblLegendAverage, 5, 0)
        TableLayoutPanel11.Controls.Add(lblLegendMonthly, 6, 0)
        TableLayoutPanel11.Controls.Add(lblLegendNoConc, 9, 0)
        TableLayoutPanel11.Controls.Add(lblLegendNoFlow, 10, 0)
        TableLayoutPanel11.Controls.Add(lblLegendZeroFlow, 11, 0)
        TableLayoutPanel11.Controls.Add(lblLegendOutlier, 12, 0)
        TableLayoutPanel11.Controls.Add(lblLegendSpeciation, 8, 0)
        TableLayoutPanel11.Controls.Add(lblLegendDefaults, 7, 0)
        TableLayoutPanel11.Controls.Add(lblLegendComputed, 4, 0)
        TableLayoutPanel11.Dock = DockStyle.Fill
        HelpProvider1.SetHelpString(TableLayoutPanel11, "This legend indicates the color scheme used to identify the processing used in the crosstab above.")
        TableLayoutPanel11.Location = New Point(3, 349)
        TableLayoutPanel11.Name = "TableLayoutPanel11"
        TableLayoutPanel11.RowCount = 1
        TableLayoutPanel11.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        HelpProvider1.SetShowHelp(TableLayoutPanel11, True)
        TableLayoutPanel11.Size = New Size(750, 24)
        TableLayoutPanel11.TabIndex = 1
        ' Label14
        Label14.Anchor = AnchorStyles.Left
        Label14.AutoSize = True
        Label14.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold)
        Label14.Location = New Point(3, 5)
        Label14.Name = "Label14"
        Label14.Size = New Size(53, 13)
        Label14.TabIndex = 0
        Label14.Text = "Legend:"
        ' lblLegendFound
        lblLegendFound.Anchor = AnchorStyles.Left
        lblLegendFound.AutoSize = True
        lblLegendFound.BackColor = Color.Lime
        lblLegendFound.Location = New Point(62, 4)
        lblLegendFound.Name = "lblLegendFound"
        lblLegendFound.Size = New Size(41, 15)
        lblLegendFound.TabIndex = 1
        lblLegendFound.Text = "Found"
        ToolTip1.SetToolTip(lblLegendFound, "Flow or load data found")
        ' lblLegendMissing
        lblLegendMissing.Anchor = AnchorStyles.Left
        lblLegendMissing.AutoSize = True
        lblLegendMissing.BackColor = Color.Red
        lblLegendMissing.Location = New Point(109, 4)
        lblLegendMissing.Name = "lblLegendMissing"
        lblLegendMissing.Size = New Size(48, 15)
        lblLegendMissing.TabIndex = 2
        lblLegendMissing.Text = "Missing"
        ToolTip1.SetToolTip(lblLegendMissing, "No load or concentration data found")
        ' lblLegendAverage
        lblLegendAverage.Anchor = AnchorStyles.Left
        lblLegendAverage.AutoSize = True
        lblLegendAverage.BackColor = Color.LightGray
        lblLegendAverage.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Italic)
        lblLegendAverage.ForeColor = Color.Black
        lblLegendAverage.Location = New Point(224, 5)
        lblLegendAverage.Name = "lblLegendAverage"
        lblLegendAverage.Size = New Size(47, 13)
        lblLegendAverage.TabIndex = 4
        lblLegendAverage.Text = "Average"
        ToolTip1.SetToolTip(lblLegendAverage, "Missing load computed by averaging values before and after")
        ' lblLegendMonthly
        lblLegendMonthly.Anchor = AnchorStyles.Left
        lblLegendMonthly.AutoSize = True
        lblLegendMonthly.BackColor = Color.Gold
        lblLegendMonthly.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Italic)
        lblLegendMonthly.Location = New Point(277, 5)
        lblLegendMonthly.Name = "lblLegendMonthly"
        lblLegendMonthly.Size = New Size(44, 13)
        lblLegendMonthly.TabIndex = 5
        lblLegendMonthly.Text = "Monthly"
        ToolTip1.SetToolTip(lblLegendMonthly, "Adopted from monthly, p.o.r., or default average")
        ' lblLegendNoConc
        lblLegendNoConc.Anchor = AnchorStyles.Left
        lblLegendNoConc.AutoSize = True
        lblLegendNoConc.BackColor = Color.Red
        lblLegendNoConc.Location = New Point(442, 4)
        lblLegendNoConc.Name = "lblLegendNoConc"
        lblLegendNoConc.Size = New Size(54, 15)
        lblLegendNoConc.TabIndex = 8
        lblLegendNoConc.Text = "No Conc"
        ToolTip1.SetToolTip(lblLegendNoConc, "Concentration data not found")
        ' lblLegendNoFlow
        lblLegendNoFlow.Anchor = AnchorStyles.Left
        lblLegendNoFlow.AutoSize = True
        lblLegendNoFlow.BackColor = Color.LightCoral
        lblLegendNoFlow.Location = New Point(502, 4)
        lblLegendNoFlow.Name = "lblLegendNoFlow"
        lblLegendNoFlow.Size = New Size(51, 15)
        lblLegendNoFlow.TabIndex = 9
        lblLegendNoFlow.Text = "No Flow"
        ToolTip1.SetToolTip(lblLegendNoFlow, "Flow data not found")
        ' lblLegendZeroFlow
        lblLegendZeroFlow.Anchor = AnchorStyles.Left
        lblLegendZeroFlow.AutoSize = True
        lblLegendZeroFlow.BackColor = Color.MediumPurple
        lblLegendZeroFlow.Location = New Point(559, 4)
        lblLegendZeroFlow.Name = "lblLegendZeroFlow"
        lblLegendZeroFlow.Size = New Size(59, 15)
        lblLegendZeroFlow.TabIndex = 10
        lblLegendZeroFlow.Text = "Zero Flow"
        ToolTip1.SetToolTip(lblLegendZeroFlow, "Flow was zero, but concentration or load was non-zero")
        ' lblLegendOutlier
        lblLegendOutlier.Anchor = AnchorStyles.Left
        lblLegendOutlier.AutoSize = True
        lblLegendOutlier.BackColor = Color.DarkRed
        lblLegendOutlier.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold)
        lblLegendOutlier.ForeColor = Color.Yellow
        lblLegendOutlier.Location = New Point(624, 5)
        lblLegendOutlier.Name = "lblLegendOutlier"
        lblLegendOutlier.Size = New Size(48, 13)
        lblLegendOutlier.TabIndex = 11
        lblLegendOutlier.Text = "Outlier!"
        ToolTip1.SetToolTip(lblLegendOutlier, "Value was outside of expected range")
        ' lblLegendSpeciation
        lblLegendSpeciation.Anchor = AnchorStyles.Left
        lblLegendSpeciation.AutoSize = True
        lblLegendSpeciation.BackColor = Color.Cyan
        lblLegendSpeciation.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Italic)
        lblLegendSpeciation.ForeColor = SystemColors.ControlText
        lblLegendSpeciation.Location = New Point(379, 5)
        lblLegendSpeciation.Name = "lblLegendSpeciation"
        lblLegendSpeciation.Size = New Size(57, 13)
        lblLegendSpeciation.TabIndex = 7
        lblLegendSpeciation.Text = "Speciation"
        ToolTip1.SetToolTip(lblLegendSpeciation, "Back-calculated using speciation relationships")
        ' lblLegendDefaults
        lblLegendDefaults.Anchor = AnchorStyles.Left
        lblLegendDefaults.AutoSize = True
        lblLegendDefaults.BackColor = Color.Goldenrod
        lblLegendDefaults.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Italic)
        lblLegendDefaults.Location = New Point(327, 5)
        lblLegendDefaults.Name = "lblLegendDefaults"
        lblLegendDefaults.Size = New Size(46, 13)
        lblLegendDefaults.TabIndex = 6
        lblLegendDefaults.Text = "Defaults"
        ToolTip1.SetToolTip(lblLegendDefaults, "Concentration taken from global defaults and multiplied by flow to compute load")
        ' lblLegendComputed
        lblLegendComputed.Anchor = AnchorStyles.Left
        lblLegendComputed.AutoSize = True
        lblLegendComputed.BackColor = Color.CornflowerBlue
        lblLegendComputed.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Italic)
        lblLegendComputed.Location = New Point(163, 5)
        lblLegendComputed.Name = "lblLegendComputed"
        lblLegendComputed.Size = New Size(55, 13)
        lblLegendComputed.TabIndex = 3
        lblLegendComputed.Text = "Computed"
        ToolTip1.SetToolTip(lblLegendComputed, "Load data missing; computed from flow and concentration")
        ' TabPage7
        TabPage7.Controls.Add(TableLayoutPanel3)
        TabPage7.Location = New Point(4, 4)
        TabPage7.Name = "TabPage7"
        TabPage7.Padding = New Padding(3)
        TabPage7.Size = New Size(762, 425)
        TabPage7.TabIndex = 4
        TabPage7.Text = "PS_Timeseries"
        TabPage7.UseVisualStyleBackColor = True
        ' TableLayoutPanel3
        TableLayoutPanel3.ColumnCount = 3
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel3.Controls.Add(btnTimeseries, 2, 1)
        TableLayoutPanel3.Controls.Add(dgTimeseries, 0, 0)
        TableLayoutPanel3.Controls.Add(btnClearGrid, 0, 1)
        TableLayoutPanel3.Controls.Add(btnClearTable, 1, 1)
        TableLayoutPanel3.Dock = DockStyle.Fill
        TableLayoutPanel3.Location = New Point(3, 3)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 2
        TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.Size = New Size(756, 419)
        TableLayoutPanel3.TabIndex = 0
        ' btnTimeseries
        btnTimeseries.Anchor = AnchorStyles.Right
        HelpProvider1.SetHelpString(btnTimeseries, "Click this button to refresh append new records from the crosstab to the WRDB_PS_Timeseries table above and optionally export the table to the LCPC database.")
        btnTimeseries.Location = New Point(607, 389)
        btnTimeseries.Name = "btnTimeseries"
        HelpProvider1.SetShowHelp(btnTimeseries, True)
        btnTimeseries.Size = New Size(146, 27)
        btnTimeseries.TabIndex = 3
        btnTimeseries.Text = "&Append Timeseries"
        btnTimeseries.UseVisualStyleBackColor = True
        ' dgTimeseries
        DataGridViewCellStyle17.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = SystemColors.Control
        DataGridViewCellStyle17.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle17.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = DataGridViewTriState.True
        dgTimeseries.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        dgTimeseries.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        TableLayoutPanel3.SetColumnSpan(dgTimeseries, 3)
        DataGridViewCellStyle18.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = SystemColors.Window
        DataGridViewCellStyle18.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle18.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = DataGridViewTriState.False
        dgTimeseries.DefaultCellStyle = DataGridViewCellStyle18
        dgTimeseries.Dock = DockStyle.Fill
        dgTimeseries.Location = New Point(3, 3)
        dgTimeseries.Name = "dgTimeseries"
        dgTimeseries.ShowCellToolTips = False
        dgTimeseries.Size = New Size(750, 380)
        dgTimeseries.TabIndex = 0
        ' btnClearGrid
        btnClearGrid.Anchor = AnchorStyles.Left
        HelpProvider1.SetHelpString(btnClearGrid, "Click this button to clear the contents of the grid above.")
        btnClearGrid.Location = New Point(3, 389)
        btnClearGrid.Name = "btnClearGrid"
        HelpProvider1.SetShowHelp(btnClearGrid, True)
        btnClearGrid.Size = New Size(146, 27)
        btnClearGrid.TabIndex = 1
        btnClearGrid.Text = "Clear &Grid"
        btnClearGrid.UseVisualStyleBackColor = True
        ' btnClearTable
        btnClearTable.Anchor = AnchorStyles.Left
        HelpProvider1.SetHelpString(btnClearTable, "Click this button to clear the prior contents of the WRDB_PS_Timeseries table in the LSPC database.")
        btnClearTable.Location = New Point(155, 389)
        btnClearTable.Name = "btnClearTable"
        HelpProvider1.SetShowHelp(btnClearTable, True)
        btnClearTable.Size = New Size(146, 27)
        btnClearTable.TabIndex = 2
        btnClearTable.Text = "Clear &Table"
        btnClearTable.UseVisualStyleBackColor = True
        ' btnClose
        btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnClose.AutoSize = True
        btnClose.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnClose.CausesValidation = False
        btnClose.DialogResult = DialogResult.OK
        btnClose.Location = New Point(758, 528)
        btnClose.Name = "btnClose"
        btnClose.Size = New Size(46, 25)
        btnClose.TabIndex = 3
        btnClose.Text = "Close"
        btnClose.UseVisualStyleBackColor = True
        ' btnReset
        btnReset.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnReset.AutoSize = True
        btnReset.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnReset, "When you click this button, all options are reset to their default values and the Stations and PCodes tables are cleared and rebuilt in the LSPC database.")
        btnReset.Location = New Point(3, 528)
        btnReset.Name = "btnReset"
        HelpProvider1.SetShowHelp(btnReset, True)
        btnReset.Size = New Size(63, 25)
        btnReset.TabIndex = 1
        btnReset.Text = "   &Reset   "
        btnReset.UseVisualStyleBackColor = True
        ' btnOpenMDB
        btnOpenMDB.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnOpenMDB.AutoSize = True
        btnOpenMDB.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnOpenMDB, "Open the LSPC MDB file you already specified using Access (must be installed on your system).")
        btnOpenMDB.Location = New Point(72, 528)
        btnOpenMDB.Name = "btnOpenMDB"
        HelpProvider1.SetShowHelp(btnOpenMDB, True)
        btnOpenMDB.Size = New Size(75, 25)
        btnOpenMDB.TabIndex = 2
        btnOpenMDB.Text = "&Open MDB"
        btnOpenMDB.UseVisualStyleBackColor = True
        ' TableLayoutPanel14
        TableLayoutPanel14.ColumnCount = 3
        TableLayoutPanel14.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel14.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel14.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel14.Controls.Add(TabMain, 0, 0)
        TableLayoutPanel14.Controls.Add(btnClose, 2, 1)
        TableLayoutPanel14.Controls.Add(btnReset, 0, 1)
        TableLayoutPanel14.Controls.Add(btnOpenMDB, 1, 1)
        TableLayoutPanel14.Dock = DockStyle.Fill
        TableLayoutPanel14.Location = New Point(8, 8)
        TableLayoutPanel14.Name = "TableLayoutPanel14"
        TableLayoutPanel14.RowCount = 2
        TableLayoutPanel14.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel14.RowStyles.Add(New RowStyle())
        TableLayoutPanel14.Size = New Size(807, 556)
        TableLayoutPanel14.TabIndex = 0
        ' frmExportLSPC
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(823, 572)
        Controls.Add(TableLayoutPanel14)
        Font = New Font("Segoe UI", 9F)
        HelpButton = True
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(733, 493)
        Name = "frmExportLSPC"
        Padding = New Padding(8)
        SizeGripStyle = SizeGripStyle.Show
        Text = "Export Selected Data to LSPC"
        TabMain.ResumeLayout(False)
        TabPage4.ResumeLayout(False)
        TableLayoutPanel4.ResumeLayout(False)
        TabPage3.ResumeLayout(False)
        TableLayoutPanel5.ResumeLayout(False)
        CType(dgModelParm, ComponentModel.ISupportInitialize).EndInit()
        TabPage8.ResumeLayout(False)
        TableLayoutPanel6.ResumeLayout(False)
        CType(dgSummary, ComponentModel.ISupportInitialize).EndInit()
        TabPage1.ResumeLayout(False)
        TableLayoutPanel7.ResumeLayout(False)
        CType(dgStations, ComponentModel.ISupportInitialize).EndInit()
        TabPage2.ResumeLayout(False)
        TableLayoutPanel8.ResumeLayout(False)
        TableLayoutPanel8.PerformLayout()
        CType(dgPCodes, ComponentModel.ISupportInitialize).EndInit()
        TabPage12.ResumeLayout(False)
        TableLayoutPanel12.ResumeLayout(False)
        TableLayoutPanel12.PerformLayout()
        TabPage10.ResumeLayout(False)
        TableLayoutPanel9.ResumeLayout(False)
        CType(dgDefaults, ComponentModel.ISupportInitialize).EndInit()
        TabPage5.ResumeLayout(False)
        TabPreview.ResumeLayout(False)
        TabPage9.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TabPage13.ResumeLayout(False)
        TableLayoutPanel13.ResumeLayout(False)
        CType(dgCrosstabRaw, ComponentModel.ISupportInitialize).EndInit()
        TabPage11.ResumeLayout(False)
        TableLayoutPanel10.ResumeLayout(False)
        TableLayoutPanel10.PerformLayout()
        TabStationStats.ResumeLayout(False)
        TabPage14.ResumeLayout(False)
        CType(dgStationStats, ComponentModel.ISupportInitialize).EndInit()
        TabPage15.ResumeLayout(False)
        TabPage6.ResumeLayout(False)
        TableLayoutPanel2.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(dgCrosstabProc, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel11.ResumeLayout(False)
        TableLayoutPanel11.PerformLayout()
        TabPage7.ResumeLayout(False)
        TableLayoutPanel3.ResumeLayout(False)
        CType(dgTimeseries, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel14.ResumeLayout(False)
        TableLayoutPanel14.PerformLayout()
        ResumeLayout(False)
    End Sub
End Class
