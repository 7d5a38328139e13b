Partial Class frmSeries
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeries))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lstPCodes = New System.Windows.Forms.ListBox()
        Me.mnuSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnPCodes = New System.Windows.Forms.Button()
        Me.txtPCodes = New System.Windows.Forms.TextBox()
        Me.chkMoreCriteria = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnGIS = New System.Windows.Forms.Button()
        Me.txtStations = New System.Windows.Forms.TextBox()
        Me.btnStations = New System.Windows.Forms.Button()
        Me.lstStations = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.mnuFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilesClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilesCalibTabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilesCalibManage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilesCalibRpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnFileClose = New System.Windows.Forms.Button()
        Me.btnFileOpen = New WRDB.Controls.SplitButton()
        Me.mnuOpen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblSeries = New System.Windows.Forms.Label()
        Me.btnAddLeft = New WRDB.Controls.SplitButton()
        Me.mnuAdd = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddExisting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddCombine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAddRight = New WRDB.Controls.SplitButton()
        Me.ctlMoreCriteria = New WRDB.Graph.ctlMoreCriteria()
        Me.frameSeries = New System.Windows.Forms.GroupBox()
        Me.lblRefreshing = New System.Windows.Forms.Label()
        Me.tblSeries = New System.Windows.Forms.TableLayoutPanel()
        Me.btnBottom = New System.Windows.Forms.Button()
        Me.dgSeries = New System.Windows.Forms.DataGridView()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnTop = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSeriesSelect = New System.Windows.Forms.Button()
        Me.btnSeriesRemove = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.mnuCalc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCalcConst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcPCodeLimit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcMovingAvg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDailyAvgMinMax = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcLoess = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSepAdjust = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSepAdd = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSubtract = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcScatterOneToOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcScatterLinear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcScatterPower = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcScatterExponential = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcProbNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcProbLogNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcProbLogPearson = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cboGraphType = New System.Windows.Forms.ComboBox()
        Me.btnBuild = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuBuild = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuToolsBuildSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBuildMultiSP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBuildMultiP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBuildCalib = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBuildCalibrate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBuildPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.mnuSelect.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.mnuFiles.SuspendLayout()
        Me.mnuOpen.SuspendLayout()
        Me.mnuAdd.SuspendLayout()
        Me.frameSeries.SuspendLayout()
        Me.tblSeries.SuspendLayout()
        CType(Me.dgSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.mnuCalc.SuspendLayout()
        Me.mnuBuild.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(1128, 312)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Available Data for New Series"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333336!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333336!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel7, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSeries, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddLeft, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddRight, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ctlMoreCriteria, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 24)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1120, 284)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lstPCodes, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel8, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkMoreCriteria, 0, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(670, 4)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel2, 4)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(325, 201)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'lstPCodes
        '
        Me.lstPCodes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPCodes.ContextMenuStrip = Me.mnuSelect
        Me.lstPCodes.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstPCodes, "This is a list of all PCodes in the selected table having the station IDs selected" &
        " to the left.")
        Me.lstPCodes.HorizontalScrollbar = True
        Me.lstPCodes.IntegralHeight = False
        Me.lstPCodes.Location = New System.Drawing.Point(4, 59)
        Me.lstPCodes.Margin = New System.Windows.Forms.Padding(4)
        Me.lstPCodes.Name = "lstPCodes"
        Me.lstPCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstPCodes, True)
        Me.lstPCodes.Size = New System.Drawing.Size(317, 100)
        Me.lstPCodes.TabIndex = 2
        '
        'mnuSelect
        '
        Me.mnuSelect.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilter, Me.mnuSelectAll})
        Me.mnuSelect.Name = "ContextMenuStrip1"
        Me.mnuSelect.Size = New System.Drawing.Size(168, 56)
        '
        'mnuFilter
        '
        Me.mnuFilter.Image = Global.WRDB.Graph.My.Resources.Resources.Filter2HS
        Me.mnuFilter.Name = "mnuFilter"
        Me.mnuFilter.Size = New System.Drawing.Size(167, 26)
        Me.mnuFilter.Text = "Apply Filter..."
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Image = Global.WRDB.Graph.My.Resources.Resources.BtnSelectAllHS
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(167, 26)
        Me.mnuSelectAll.Text = "Select All"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label5.Location = New System.Drawing.Point(116, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 20)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Parameters:"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.btnPCodes, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtPCodes, 0, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 20)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(325, 35)
        Me.TableLayoutPanel8.TabIndex = 1
        '
        'btnPCodes
        '
        Me.btnPCodes.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnPCodes.AutoSize = True
        Me.btnPCodes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnPCodes, "Advanced filter based on available metadata; click button and use filter form")
        Me.btnPCodes.Image = Global.WRDB.Graph.My.Resources.Resources.Filter2HS
        Me.btnPCodes.Location = New System.Drawing.Point(299, 6)
        Me.btnPCodes.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPCodes.Name = "btnPCodes"
        Me.HelpProvider1.SetShowHelp(Me.btnPCodes, True)
        Me.btnPCodes.Size = New System.Drawing.Size(22, 22)
        Me.btnPCodes.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnPCodes, "Advanced filter based on available metadata")
        Me.btnPCodes.UseVisualStyleBackColor = True
        '
        'txtPCodes
        '
        Me.txtPCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtPCodes, "Simple filter based on name; type the portion of the name and the list will autom" &
        "atically be filtered (case ignored)")
        Me.txtPCodes.Location = New System.Drawing.Point(4, 4)
        Me.txtPCodes.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPCodes.Name = "txtPCodes"
        Me.HelpProvider1.SetShowHelp(Me.txtPCodes, True)
        Me.txtPCodes.Size = New System.Drawing.Size(287, 27)
        Me.txtPCodes.TabIndex = 0
        '
        'chkMoreCriteria
        '
        Me.chkMoreCriteria.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMoreCriteria.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMoreCriteria.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkMoreCriteria, "When this button is checked, you will be able to specify addition selection crite" &
        "ria for graphing. To clear those additional criteria, click the button again to " &
        "hide the panel.")
        Me.chkMoreCriteria.Location = New System.Drawing.Point(4, 167)
        Me.chkMoreCriteria.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMoreCriteria.Name = "chkMoreCriteria"
        Me.chkMoreCriteria.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.chkMoreCriteria, True)
        Me.chkMoreCriteria.Size = New System.Drawing.Size(317, 30)
        Me.chkMoreCriteria.TabIndex = 3
        Me.chkMoreCriteria.Text = "&More Criteria"
        Me.chkMoreCriteria.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkMoreCriteria.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkMoreCriteria.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel5, 0, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lstStations, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(337, 4)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 4
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel7, 4)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(325, 201)
        Me.TableLayoutPanel7.TabIndex = 2
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cboBranch, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 161)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(325, 40)
        Me.TableLayoutPanel5.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(4, 10)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "&Branch:"
        '
        'cboBranch
        '
        Me.cboBranch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboBranch, "This is a list of branches found in the selected data table (only if you have sele" &
        "cted the table from an existing WRDB project).")
        Me.cboBranch.Location = New System.Drawing.Point(74, 6)
        Me.cboBranch.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.cboBranch.Name = "cboBranch"
        Me.HelpProvider1.SetShowHelp(Me.cboBranch, True)
        Me.cboBranch.Size = New System.Drawing.Size(247, 28)
        Me.cboBranch.TabIndex = 1
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.btnGIS, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtStations, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnStations, 1, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 20)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(325, 35)
        Me.TableLayoutPanel6.TabIndex = 1
        '
        'btnGIS
        '
        Me.btnGIS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGIS.AutoSize = True
        Me.btnGIS.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnGIS, "Click this button to open the GIS form and select multiple stations on the map")
        Me.btnGIS.Image = Global.WRDB.Graph.My.Resources.Resources.SearchWebHS
        Me.btnGIS.Location = New System.Drawing.Point(299, 6)
        Me.btnGIS.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGIS.Name = "btnGIS"
        Me.HelpProvider1.SetShowHelp(Me.btnGIS, True)
        Me.btnGIS.Size = New System.Drawing.Size(22, 22)
        Me.btnGIS.TabIndex = 2
        Me.btnGIS.UseVisualStyleBackColor = True
        Me.btnGIS.Visible = False
        '
        'txtStations
        '
        Me.txtStations.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtStations, "Simple filter based on name; type the portion of the name and the list will autom" &
        "atically be filtered (case ignored)")
        Me.txtStations.Location = New System.Drawing.Point(4, 4)
        Me.txtStations.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStations.Name = "txtStations"
        Me.HelpProvider1.SetShowHelp(Me.txtStations, True)
        Me.txtStations.Size = New System.Drawing.Size(257, 27)
        Me.txtStations.TabIndex = 0
        '
        'btnStations
        '
        Me.btnStations.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnStations.AutoSize = True
        Me.btnStations.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnStations, "Advanced filter based on available metadata; click button and use filter form")
        Me.btnStations.Image = Global.WRDB.Graph.My.Resources.Resources.Filter2HS
        Me.btnStations.Location = New System.Drawing.Point(269, 6)
        Me.btnStations.Margin = New System.Windows.Forms.Padding(4)
        Me.btnStations.Name = "btnStations"
        Me.HelpProvider1.SetShowHelp(Me.btnStations, True)
        Me.btnStations.Size = New System.Drawing.Size(22, 22)
        Me.btnStations.TabIndex = 1
        Me.btnStations.UseVisualStyleBackColor = True
        '
        'lstStations
        '
        Me.lstStations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstStations.ContextMenuStrip = Me.mnuSelect
        Me.lstStations.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstStations, "This is a list of stations found in the selected data table.")
        Me.lstStations.HorizontalScrollbar = True
        Me.lstStations.IntegralHeight = False
        Me.lstStations.Location = New System.Drawing.Point(4, 59)
        Me.lstStations.Margin = New System.Windows.Forms.Padding(4)
        Me.lstStations.Name = "lstStations"
        Me.lstStations.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstStations, True)
        Me.lstStations.Size = New System.Drawing.Size(317, 98)
        Me.lstStations.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label2.Location = New System.Drawing.Point(127, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Stations:"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.lstFiles, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnFileClose, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnFileOpen, 0, 1)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel4, 4)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(325, 201)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'lstFiles
        '
        Me.lstFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.lstFiles, 3)
        Me.lstFiles.ContextMenuStrip = Me.mnuFiles
        Me.lstFiles.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstFiles, "This is a list of all previously loaded data tables")
        Me.lstFiles.HorizontalScrollbar = True
        Me.lstFiles.IntegralHeight = False
        Me.lstFiles.Location = New System.Drawing.Point(4, 66)
        Me.lstFiles.Margin = New System.Windows.Forms.Padding(4)
        Me.lstFiles.Name = "lstFiles"
        Me.HelpProvider1.SetShowHelp(Me.lstFiles, True)
        Me.lstFiles.Size = New System.Drawing.Size(317, 131)
        Me.lstFiles.TabIndex = 3
        '
        'mnuFiles
        '
        Me.mnuFiles.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilesClose, Me.mnuFilesCalibTabs, Me.mnuFilesCalibManage, Me.mnuFilesCalibRpt})
        Me.mnuFiles.Name = "mnuFiles"
        Me.mnuFiles.ShowImageMargin = False
        Me.mnuFiles.Size = New System.Drawing.Size(276, 100)
        '
        'mnuFilesClose
        '
        Me.mnuFilesClose.Name = "mnuFilesClose"
        Me.mnuFilesClose.Size = New System.Drawing.Size(275, 24)
        Me.mnuFilesClose.Text = "Close"
        Me.mnuFilesClose.ToolTipText = "Close selected table"
        '
        'mnuFilesCalibTabs
        '
        Me.mnuFilesCalibTabs.Name = "mnuFilesCalibTabs"
        Me.mnuFilesCalibTabs.Size = New System.Drawing.Size(275, 24)
        Me.mnuFilesCalibTabs.Text = "Calibration Tabs && Layouts..."
        '
        'mnuFilesCalibManage
        '
        Me.mnuFilesCalibManage.Name = "mnuFilesCalibManage"
        Me.mnuFilesCalibManage.Size = New System.Drawing.Size(275, 24)
        Me.mnuFilesCalibManage.Text = "Manage Calibration Dataset..."
        '
        'mnuFilesCalibRpt
        '
        Me.mnuFilesCalibRpt.Name = "mnuFilesCalibRpt"
        Me.mnuFilesCalibRpt.Size = New System.Drawing.Size(275, 24)
        Me.mnuFilesCalibRpt.Text = "Run Calibration Statistics Report..."
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label1.Location = New System.Drawing.Point(113, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Open Tables:"
        '
        'btnFileClose
        '
        Me.btnFileClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFileClose.AutoSize = True
        Me.btnFileClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFileClose.BackColor = System.Drawing.SystemColors.Control
        Me.HelpProvider1.SetHelpString(Me.btnFileClose, "Close the selected tables")
        Me.btnFileClose.Image = Global.WRDB.Graph.My.Resources.Resources.Close_16x
        Me.btnFileClose.Location = New System.Drawing.Point(238, 24)
        Me.btnFileClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFileClose.Name = "btnFileClose"
        Me.btnFileClose.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnFileClose, True)
        Me.btnFileClose.Size = New System.Drawing.Size(83, 34)
        Me.btnFileClose.TabIndex = 2
        Me.btnFileClose.Text = " Clo&se "
        Me.btnFileClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFileClose.UseVisualStyleBackColor = True
        '
        'btnFileOpen
        '
        Me.btnFileOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFileOpen.AutoSize = True
        Me.btnFileOpen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFileOpen.ContextMenuStrip = Me.mnuOpen
        Me.HelpProvider1.SetHelpString(Me.btnFileOpen, "Select a file or table to open (click the down arrow to select whether you want t" &
        "o select a data file or WRDB or other database table)")
        Me.btnFileOpen.Image = Global.WRDB.Graph.My.Resources.Resources.OpenFolder_16x
        Me.btnFileOpen.Location = New System.Drawing.Point(4, 24)
        Me.btnFileOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFileOpen.Name = "btnFileOpen"
        Me.btnFileOpen.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnFileOpen, True)
        Me.btnFileOpen.Size = New System.Drawing.Size(106, 34)
        Me.btnFileOpen.SplitMenu = Nothing
        Me.btnFileOpen.SplitMenuStrip = Me.mnuOpen
        Me.btnFileOpen.TabIndex = 1
        Me.btnFileOpen.Text = "&Open..."
        Me.btnFileOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFileOpen.UseVisualStyleBackColor = True
        '
        'mnuOpen
        '
        Me.mnuOpen.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuOpen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenFile, Me.mnuOpenTable})
        Me.mnuOpen.Name = "ContextMenuStrip1"
        Me.mnuOpen.Size = New System.Drawing.Size(167, 56)
        '
        'mnuOpenFile
        '
        Me.mnuOpenFile.Image = Global.WRDB.Graph.My.Resources.Resources.Open
        Me.mnuOpenFile.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOpenFile.Name = "mnuOpenFile"
        Me.mnuOpenFile.Size = New System.Drawing.Size(166, 26)
        Me.mnuOpenFile.Text = "Open File..."
        Me.mnuOpenFile.ToolTipText = "Open an existing data file; cannot be displayed on profile graph"
        '
        'mnuOpenTable
        '
        Me.mnuOpenTable.Image = Global.WRDB.Graph.My.Resources.Resources.OpenTable
        Me.mnuOpenTable.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOpenTable.Name = "mnuOpenTable"
        Me.mnuOpenTable.Size = New System.Drawing.Size(166, 26)
        Me.mnuOpenTable.Text = "Open Table..."
        Me.mnuOpenTable.ToolTipText = "Open an existing WRDB or other table or data file using advanced form"
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpString(Me.lblSeries, "This is equal to the number of stations selected times the number of PCodes select" &
        "ed.")
        Me.lblSeries.Location = New System.Drawing.Point(1003, 0)
        Me.lblSeries.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSeries.Name = "lblSeries"
        Me.HelpProvider1.SetShowHelp(Me.lblSeries, True)
        Me.lblSeries.Size = New System.Drawing.Size(113, 42)
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = "0 Series Will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Be Added"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAddLeft
        '
        Me.btnAddLeft.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddLeft.AutoSize = True
        Me.btnAddLeft.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAddLeft.ContextMenuStrip = Me.mnuAdd
        Me.HelpProvider1.SetHelpString(Me.btnAddLeft, "Add all selected stations and PCodes as separate series to the left axis (the axis" &
        " number 1-5 can be manually or automatically be assigned by clicking the down arr" &
        "ow).")
        Me.btnAddLeft.Image = Global.WRDB.Graph.My.Resources.Resources.GoToPrevious
        Me.btnAddLeft.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAddLeft.Location = New System.Drawing.Point(1005, 46)
        Me.btnAddLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddLeft.Name = "btnAddLeft"
        Me.btnAddLeft.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnAddLeft, True)
        Me.btnAddLeft.Size = New System.Drawing.Size(109, 70)
        Me.btnAddLeft.SplitMenu = Nothing
        Me.btnAddLeft.SplitMenuStrip = Me.mnuAdd
        Me.btnAddLeft.TabIndex = 4
        Me.btnAddLeft.Text = "  Add to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "&Left Axis  "
        Me.btnAddLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnAddLeft.UseVisualStyleBackColor = True
        '
        'mnuAdd
        '
        Me.mnuAdd.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuAdd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddExisting, Me.mnuAddCombine, Me.mnuAddCreate})
        Me.mnuAdd.Name = "ContextMenuStrip1"
        Me.mnuAdd.ShowImageMargin = False
        Me.mnuAdd.Size = New System.Drawing.Size(213, 76)
        '
        'mnuAddExisting
        '
        Me.mnuAddExisting.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.mnuAddExisting.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuAddExisting.Name = "mnuAddExisting"
        Me.mnuAddExisting.Size = New System.Drawing.Size(212, 24)
        Me.mnuAddExisting.Text = "Use &Existing Axis"
        Me.mnuAddExisting.ToolTipText = "Will add series to an existing axis," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "even if the PCodes are different"
        '
        'mnuAddCombine
        '
        Me.mnuAddCombine.Name = "mnuAddCombine"
        Me.mnuAddCombine.Size = New System.Drawing.Size(212, 24)
        Me.mnuAddCombine.Text = "&Combine && Use Existing"
        Me.mnuAddCombine.ToolTipText = "Combine data from all selected stations and parameters " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "into a single series and add to existing axis."
        '
        'mnuAddCreate
        '
        Me.mnuAddCreate.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuAddCreate.Name = "mnuAddCreate"
        Me.mnuAddCreate.Size = New System.Drawing.Size(212, 24)
        Me.mnuAddCreate.Text = "Create &New Axis"
        Me.mnuAddCreate.ToolTipText = "Will automatically create a new axis (up to five)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "unless the PCode is identical to one used on an" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "existing axis"
        '
        'btnAddRight
        '
        Me.btnAddRight.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAddRight.AutoSize = True
        Me.btnAddRight.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAddRight.ContextMenuStrip = Me.mnuAdd
        Me.HelpProvider1.SetHelpString(Me.btnAddRight, "Add all selected stations and PCodes as separate series to the right axis (the ax" &
        "is number 1-5 can be manually or automatically be assigned by clicking the down a" &
        "rrow).")
        Me.btnAddRight.Image = Global.WRDB.Graph.My.Resources.Resources.GoToNextHS
        Me.btnAddRight.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAddRight.Location = New System.Drawing.Point(1004, 124)
        Me.btnAddRight.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddRight.Name = "btnAddRight"
        Me.btnAddRight.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnAddRight, True)
        Me.btnAddRight.Size = New System.Drawing.Size(111, 70)
        Me.btnAddRight.SplitMenu = Nothing
        Me.btnAddRight.SplitMenuStrip = Me.mnuAdd
        Me.btnAddRight.TabIndex = 5
        Me.btnAddRight.Text = "   Add to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "&Right Axis"
        Me.btnAddRight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnAddRight.UseVisualStyleBackColor = True
        '
        'ctlMoreCriteria
        '
        Me.ctlMoreCriteria.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlMoreCriteria.AutoSize = True
        Me.ctlMoreCriteria.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ctlMoreCriteria.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.SetColumnSpan(Me.ctlMoreCriteria, 4)
        Me.ctlMoreCriteria.Location = New System.Drawing.Point(5, 214)
        Me.ctlMoreCriteria.Margin = New System.Windows.Forms.Padding(5)
        Me.ctlMoreCriteria.Name = "ctlMoreCriteria"
        Me.ctlMoreCriteria.Size = New System.Drawing.Size(1110, 65)
        Me.ctlMoreCriteria.TabIndex = 6
        '
        'frameSeries
        '
        Me.frameSeries.Controls.Add(Me.lblRefreshing)
        Me.frameSeries.Controls.Add(Me.tblSeries)
        Me.frameSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frameSeries.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.frameSeries.Location = New System.Drawing.Point(0, 0)
        Me.frameSeries.Margin = New System.Windows.Forms.Padding(4)
        Me.frameSeries.Name = "frameSeries"
        Me.frameSeries.Padding = New System.Windows.Forms.Padding(4)
        Me.frameSeries.Size = New System.Drawing.Size(1128, 330)
        Me.frameSeries.TabIndex = 0
        Me.frameSeries.TabStop = False
        Me.frameSeries.Text = "Series Currently in &Graph"
        '
        'lblRefreshing
        '
        Me.lblRefreshing.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRefreshing.AutoSize = True
        Me.lblRefreshing.Location = New System.Drawing.Point(419, 160)
        Me.lblRefreshing.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRefreshing.Name = "lblRefreshing"
        Me.lblRefreshing.Size = New System.Drawing.Size(261, 20)
        Me.lblRefreshing.TabIndex = 1
        Me.lblRefreshing.Text = "Please stand by; refreshing display..."
        Me.lblRefreshing.Visible = False
        '
        'tblSeries
        '
        Me.tblSeries.ColumnCount = 2
        Me.tblSeries.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSeries.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSeries.Controls.Add(Me.btnBottom, 1, 3)
        Me.tblSeries.Controls.Add(Me.dgSeries, 0, 0)
        Me.tblSeries.Controls.Add(Me.btnDown, 1, 2)
        Me.tblSeries.Controls.Add(Me.btnTop, 1, 0)
        Me.tblSeries.Controls.Add(Me.btnUp, 1, 1)
        Me.tblSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSeries.Location = New System.Drawing.Point(4, 24)
        Me.tblSeries.Margin = New System.Windows.Forms.Padding(4)
        Me.tblSeries.Name = "tblSeries"
        Me.tblSeries.RowCount = 4
        Me.tblSeries.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSeries.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSeries.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSeries.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblSeries.Size = New System.Drawing.Size(1120, 302)
        Me.tblSeries.TabIndex = 0
        '
        'btnBottom
        '
        Me.btnBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBottom.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.btnBottom, "Move selected series to bottom of list (and in front of all other series); series" &
        " at the bottom of the list are plotted first and thus appear on top of series be" &
        "low.")
        Me.btnBottom.Image = Global.WRDB.Graph.My.Resources.Resources.GoToLastMsg
        Me.btnBottom.Location = New System.Drawing.Point(1084, 112)
        Me.btnBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBottom.Name = "btnBottom"
        Me.HelpProvider1.SetShowHelp(Me.btnBottom, True)
        Me.btnBottom.Size = New System.Drawing.Size(32, 28)
        Me.btnBottom.TabIndex = 4
        Me.btnBottom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnBottom, "Bring to front (bottom of list)")
        Me.btnBottom.UseVisualStyleBackColor = True
        '
        'dgSeries
        '
        Me.dgSeries.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSeries.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.HelpProvider1.SetHelpString(Me.dgSeries, resources.GetString("dgSeries.HelpString"))
        Me.dgSeries.Location = New System.Drawing.Point(4, 4)
        Me.dgSeries.Margin = New System.Windows.Forms.Padding(4)
        Me.dgSeries.Name = "dgSeries"
        Me.dgSeries.RowHeadersWidth = 51
        Me.tblSeries.SetRowSpan(Me.dgSeries, 4)
        Me.HelpProvider1.SetShowHelp(Me.dgSeries, True)
        Me.dgSeries.Size = New System.Drawing.Size(1072, 294)
        Me.dgSeries.TabIndex = 0
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.btnDown, "Move selected series down in list (and in front of the series below); series at t" &
        "he bottom of the list are plotted first and thus appear on top of series below.")
        Me.btnDown.Image = Global.WRDB.Graph.My.Resources.Resources.gotonextmsg
        Me.btnDown.Location = New System.Drawing.Point(1084, 76)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDown.Name = "btnDown"
        Me.HelpProvider1.SetShowHelp(Me.btnDown, True)
        Me.btnDown.Size = New System.Drawing.Size(32, 28)
        Me.btnDown.TabIndex = 3
        Me.btnDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnDown, "Bring forward (down in list)")
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnTop
        '
        Me.btnTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTop.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.btnTop, "Move selected series to top of list (and behind all other series); series at the " &
        "bottom of the list are plotted first and thus appear on top of series below.")
        Me.btnTop.Image = Global.WRDB.Graph.My.Resources.Resources.GoToFirstMsg
        Me.btnTop.Location = New System.Drawing.Point(1084, 4)
        Me.btnTop.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTop.Name = "btnTop"
        Me.HelpProvider1.SetShowHelp(Me.btnTop, True)
        Me.btnTop.Size = New System.Drawing.Size(32, 28)
        Me.btnTop.TabIndex = 1
        Me.btnTop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnTop, "Send to back (top of list)")
        Me.btnTop.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.btnUp, "Move selected series up in list (and in behind the series above); series at the b" &
        "ottom of the list are plotted first and thus appear on top of series below.")
        Me.btnUp.Image = Global.WRDB.Graph.My.Resources.Resources.GoToPreviousMessage
        Me.btnUp.Location = New System.Drawing.Point(1084, 40)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUp.Name = "btnUp"
        Me.HelpProvider1.SetShowHelp(Me.btnUp, True)
        Me.btnUp.Size = New System.Drawing.Size(32, 28)
        Me.btnUp.TabIndex = 2
        Me.btnUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnUp, "Send backward (up in list)")
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(1041, 4)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(2)
        Me.btnClose.Size = New System.Drawing.Size(83, 34)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "   Close   "
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSeriesSelect
        '
        Me.btnSeriesSelect.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSeriesSelect.AutoSize = True
        Me.btnSeriesSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSeriesSelect, "Select all series in the graph")
        Me.btnSeriesSelect.Image = Global.WRDB.Graph.My.Resources.Resources.SelectAll_16x
        Me.btnSeriesSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSeriesSelect.Location = New System.Drawing.Point(107, 4)
        Me.btnSeriesSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSeriesSelect.Name = "btnSeriesSelect"
        Me.btnSeriesSelect.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSeriesSelect, True)
        Me.btnSeriesSelect.Size = New System.Drawing.Size(101, 34)
        Me.btnSeriesSelect.TabIndex = 1
        Me.btnSeriesSelect.Text = "       Sel &All  "
        Me.btnSeriesSelect.UseVisualStyleBackColor = True
        '
        'btnSeriesRemove
        '
        Me.btnSeriesRemove.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSeriesRemove.AutoSize = True
        Me.btnSeriesRemove.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSeriesRemove, "Remove all selected series from the graph")
        Me.btnSeriesRemove.Image = Global.WRDB.Graph.My.Resources.Resources.RemoveFromCollection_16x
        Me.btnSeriesRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSeriesRemove.Location = New System.Drawing.Point(216, 4)
        Me.btnSeriesRemove.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSeriesRemove.Name = "btnSeriesRemove"
        Me.btnSeriesRemove.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSeriesRemove, True)
        Me.btnSeriesRemove.Size = New System.Drawing.Size(97, 34)
        Me.btnSeriesRemove.TabIndex = 2
        Me.btnSeriesRemove.Text = "     Remo&ve"
        Me.btnSeriesRemove.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(4, 4)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1MinSize = 250
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.frameSeries)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(1128, 648)
        Me.SplitContainer1.SplitterDistance = 312
        Me.SplitContainer1.SplitterWidth = 6
        Me.SplitContainer1.TabIndex = 0
        '
        'btnCalculate
        '
        Me.btnCalculate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCalculate.AutoSize = True
        Me.btnCalculate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnCalculate, "This allows you to calculate new series using data from one or two selected series" &
        " in the grid above.")
        Me.btnCalculate.Image = Global.WRDB.Graph.My.Resources.Resources.CalculatorHS
        Me.btnCalculate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCalculate.Location = New System.Drawing.Point(321, 4)
        Me.btnCalculate.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnCalculate, True)
        Me.btnCalculate.Size = New System.Drawing.Size(96, 34)
        Me.btnCalculate.TabIndex = 3
        Me.btnCalculate.Text = "       Ca&lc...  "
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'mnuCalc
        '
        Me.mnuCalc.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuCalc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalcConst, Me.mnuCalcVariable, Me.mnuCalcPCodeLimit, Me.mnuCalcMovingAvg, Me.mnuCalcDailyAvgMinMax, Me.mnuCalcLoess, Me.mnuCalcSine, Me.mnuCalcSepAdjust, Me.mnuCalcAdjust, Me.mnuCalcDuplicate, Me.mnuCalcEdit, Me.mnuCalcSepAdd, Me.mnuCalcAdd, Me.mnuCalcSubtract, Me.mnuCalcScatterOneToOne, Me.mnuCalcScatterLinear, Me.mnuCalcScatterPower, Me.mnuCalcScatterExponential, Me.mnuCalcProbNormal, Me.mnuCalcProbLogNormal, Me.mnuCalcProbLogPearson})
        Me.mnuCalc.Name = "mnuCalc"
        Me.mnuCalc.ShowImageMargin = False
        Me.mnuCalc.Size = New System.Drawing.Size(227, 500)
        '
        'mnuCalcConst
        '
        Me.mnuCalcConst.Name = "mnuCalcConst"
        Me.mnuCalcConst.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcConst.Text = "&Constant Value..."
        Me.mnuCalcConst.ToolTipText = "Calculate a series consisting of a constant value"
        '
        'mnuCalcVariable
        '
        Me.mnuCalcVariable.Name = "mnuCalcVariable"
        Me.mnuCalcVariable.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcVariable.Text = "&Variable Values..."
        Me.mnuCalcVariable.ToolTipText = "Calculate a series consisting of a table of x and y values"
        '
        'mnuCalcPCodeLimit
        '
        Me.mnuCalcPCodeLimit.Name = "mnuCalcPCodeLimit"
        Me.mnuCalcPCodeLimit.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcPCodeLimit.Text = "&PCode Criteria Limit"
        Me.mnuCalcPCodeLimit.ToolTipText = "Create a constant-value calculated series equal to the Criteria Limit for the PCo" &
    "de associated with the selected series"
        '
        'mnuCalcMovingAvg
        '
        Me.mnuCalcMovingAvg.Name = "mnuCalcMovingAvg"
        Me.mnuCalcMovingAvg.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcMovingAvg.Text = "&Moving Average..."
        Me.mnuCalcMovingAvg.ToolTipText = "Calculate a moving average series based on the selected series"
        '
        'mnuCalcDailyAvgMinMax
        '
        Me.mnuCalcDailyAvgMinMax.Name = "mnuCalcDailyAvgMinMax"
        Me.mnuCalcDailyAvgMinMax.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcDailyAvgMinMax.Text = "&Daily Avg/Min/Max..."
        Me.mnuCalcDailyAvgMinMax.ToolTipText = "Calculate the series of daily average values"
        '
        'mnuCalcLoess
        '
        Me.mnuCalcLoess.Name = "mnuCalcLoess"
        Me.mnuCalcLoess.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcLoess.Text = "LOESS Curve Fit..."
        Me.mnuCalcLoess.ToolTipText = "Calculate a LOESS curve fit series using data from the selected series"
        '
        'mnuCalcSine
        '
        Me.mnuCalcSine.Name = "mnuCalcSine"
        Me.mnuCalcSine.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcSine.Text = "Sine Curve &Fit..."
        Me.mnuCalcSine.ToolTipText = "Calculate a sine curve series using data from the selected series"
        '
        'mnuCalcSepAdjust
        '
        Me.mnuCalcSepAdjust.Name = "mnuCalcSepAdjust"
        Me.mnuCalcSepAdjust.Size = New System.Drawing.Size(223, 6)
        '
        'mnuCalcAdjust
        '
        Me.mnuCalcAdjust.Name = "mnuCalcAdjust"
        Me.mnuCalcAdjust.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcAdjust.Text = "Adjust by Constant &Value..."
        Me.mnuCalcAdjust.ToolTipText = "Calculate a new series by adding, subtracting, multiplying, or dividing the selec" &
    "ted series by a constant value"
        '
        'mnuCalcDuplicate
        '
        Me.mnuCalcDuplicate.Name = "mnuCalcDuplicate"
        Me.mnuCalcDuplicate.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcDuplicate.Text = "&Duplicate Series..."
        Me.mnuCalcDuplicate.ToolTipText = "Calculate a new series by duplicating an existing series"
        '
        'mnuCalcEdit
        '
        Me.mnuCalcEdit.Name = "mnuCalcEdit"
        Me.mnuCalcEdit.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcEdit.Text = "&Edit Series Values..."
        Me.mnuCalcEdit.ToolTipText = "Edit selected calculated series values"
        '
        'mnuCalcSepAdd
        '
        Me.mnuCalcSepAdd.Name = "mnuCalcSepAdd"
        Me.mnuCalcSepAdd.Size = New System.Drawing.Size(223, 6)
        '
        'mnuCalcAdd
        '
        Me.mnuCalcAdd.Name = "mnuCalcAdd"
        Me.mnuCalcAdd.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcAdd.Text = "&Add Two Series..."
        Me.mnuCalcAdd.ToolTipText = "Create a new series by adding one selected series to another"
        '
        'mnuCalcSubtract
        '
        Me.mnuCalcSubtract.Name = "mnuCalcSubtract"
        Me.mnuCalcSubtract.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcSubtract.Text = "&Subtract Two Series..."
        Me.mnuCalcSubtract.ToolTipText = "Create a new series by subtracting one selected series from another"
        '
        'mnuCalcScatterOneToOne
        '
        Me.mnuCalcScatterOneToOne.Name = "mnuCalcScatterOneToOne"
        Me.mnuCalcScatterOneToOne.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcScatterOneToOne.Text = "&1:1 Line"
        '
        'mnuCalcScatterLinear
        '
        Me.mnuCalcScatterLinear.Name = "mnuCalcScatterLinear"
        Me.mnuCalcScatterLinear.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcScatterLinear.Text = "&Linear Fit"
        '
        'mnuCalcScatterPower
        '
        Me.mnuCalcScatterPower.Name = "mnuCalcScatterPower"
        Me.mnuCalcScatterPower.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcScatterPower.Text = "&Power Fit"
        '
        'mnuCalcScatterExponential
        '
        Me.mnuCalcScatterExponential.Name = "mnuCalcScatterExponential"
        Me.mnuCalcScatterExponential.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcScatterExponential.Text = "&Exponential Fit"
        '
        'mnuCalcProbNormal
        '
        Me.mnuCalcProbNormal.Name = "mnuCalcProbNormal"
        Me.mnuCalcProbNormal.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcProbNormal.Text = "&Normal Fit"
        '
        'mnuCalcProbLogNormal
        '
        Me.mnuCalcProbLogNormal.Name = "mnuCalcProbLogNormal"
        Me.mnuCalcProbLogNormal.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcProbLogNormal.Text = "&Log-normal Fit"
        '
        'mnuCalcProbLogPearson
        '
        Me.mnuCalcProbLogPearson.Name = "mnuCalcProbLogPearson"
        Me.mnuCalcProbLogPearson.Size = New System.Drawing.Size(226, 24)
        Me.mnuCalcProbLogPearson.Text = "Log-&Pearson III Fit"
        '
        'cboGraphType
        '
        Me.cboGraphType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboGraphType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGraphType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboGraphType, "Select the graph type you desire. If you change it, all previously added series m" &
        "ust be removed.")
        Me.cboGraphType.Items.AddRange(New Object() {"Time Series", "Longitudinal Profile", "Depth Profile", "Width Profile", "Scatter Plot", "Histogram", "Probability", "Load-Duration"})
        Me.cboGraphType.Location = New System.Drawing.Point(827, 7)
        Me.cboGraphType.Margin = New System.Windows.Forms.Padding(4)
        Me.cboGraphType.Name = "cboGraphType"
        Me.HelpProvider1.SetShowHelp(Me.cboGraphType, True)
        Me.cboGraphType.Size = New System.Drawing.Size(206, 28)
        Me.cboGraphType.TabIndex = 6
        '
        'btnBuild
        '
        Me.btnBuild.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnBuild.AutoSize = True
        Me.btnBuild.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnBuild, "Click this button to display options to automatically build multiple graph tabs")
        Me.btnBuild.Image = Global.WRDB.Graph.My.Resources.Resources.Builder_16x
        Me.btnBuild.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuild.Location = New System.Drawing.Point(425, 4)
        Me.btnBuild.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnBuild, True)
        Me.btnBuild.Size = New System.Drawing.Size(94, 34)
        Me.btnBuild.TabIndex = 4
        Me.btnBuild.Text = "      &Build... "
        Me.btnBuild.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(732, 11)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Graph T&ype:"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'mnuBuild
        '
        Me.mnuBuild.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuBuild.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsBuildSingle, Me.sep11, Me.mnuToolsBuildMultiSP, Me.mnuToolsBuildMultiP, Me.ToolStripSeparator1, Me.mnuToolsBuildCalib, Me.mnuToolsBuildCalibrate, Me.ToolStripMenuItem1, Me.mnuToolsBuildPaste})
        Me.mnuBuild.Name = "mnuBuild"
        Me.mnuBuild.ShowImageMargin = False
        Me.mnuBuild.Size = New System.Drawing.Size(255, 166)
        '
        'mnuToolsBuildSingle
        '
        Me.mnuToolsBuildSingle.Name = "mnuToolsBuildSingle"
        Me.mnuToolsBuildSingle.Size = New System.Drawing.Size(254, 24)
        Me.mnuToolsBuildSingle.Text = "Single &Graph Tab"
        Me.mnuToolsBuildSingle.ToolTipText = "Create new single tab graph with all unique stations and PCodes added as series; " &
    "each PCode will be assigned its own left Y Axis (up to five)"
        '
        'sep11
        '
        Me.sep11.Name = "sep11"
        Me.sep11.Size = New System.Drawing.Size(251, 6)
        '
        'mnuToolsBuildMultiSP
        '
        Me.mnuToolsBuildMultiSP.Name = "mnuToolsBuildMultiSP"
        Me.mnuToolsBuildMultiSP.Size = New System.Drawing.Size(254, 24)
        Me.mnuToolsBuildMultiSP.Text = "Multi-tab by &Station && PCode"
        Me.mnuToolsBuildMultiSP.ToolTipText = "Create new graph tabs, one for each unique Station and PCode combination"
        '
        'mnuToolsBuildMultiP
        '
        Me.mnuToolsBuildMultiP.Name = "mnuToolsBuildMultiP"
        Me.mnuToolsBuildMultiP.Size = New System.Drawing.Size(254, 24)
        Me.mnuToolsBuildMultiP.Text = "Multi-tab by &PCode"
        Me.mnuToolsBuildMultiP.ToolTipText = "Create new graph tabs, one for each unique PCode"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(251, 6)
        '
        'mnuToolsBuildCalib
        '
        Me.mnuToolsBuildCalib.Name = "mnuToolsBuildCalib"
        Me.mnuToolsBuildCalib.Size = New System.Drawing.Size(254, 24)
        Me.mnuToolsBuildCalib.Text = "&Calibration Tabs && Layouts..."
        '
        'mnuToolsBuildCalibrate
        '
        Me.mnuToolsBuildCalibrate.Name = "mnuToolsBuildCalibrate"
        Me.mnuToolsBuildCalibrate.Size = New System.Drawing.Size(254, 24)
        Me.mnuToolsBuildCalibrate.Text = "Manage Calibration &Datasets..."
        Me.mnuToolsBuildCalibrate.ToolTipText = "Open the Manage Calibration Datasets form which allows you to configure ""Calibra" &
    "tions Datasets"" in which two datatables are identified for advanced calibration " &
    "analysis"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(251, 6)
        '
        'mnuToolsBuildPaste
        '
        Me.mnuToolsBuildPaste.Name = "mnuToolsBuildPaste"
        Me.mnuToolsBuildPaste.Size = New System.Drawing.Size(254, 24)
        Me.mnuToolsBuildPaste.Text = "Paste Ne&w Series..."
        Me.mnuToolsBuildPaste.ToolTipText = "Add new calculated variable series using x-y values on clipboard"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.Image = Global.WRDB.Graph.My.Resources.Resources.Help
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.Location = New System.Drawing.Point(4, 4)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Size = New System.Drawing.Size(95, 34)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = "      &Help    "
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.SplitContainer1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel9, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1136, 706)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.AutoSize = True
        Me.TableLayoutPanel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel9.ColumnCount = 8
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btnSeriesSelect, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btnSeriesRemove, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btnCalculate, 3, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btnBuild, 4, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Label4, 5, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.cboGraphType, 6, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btnClose, 7, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(4, 660)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(1128, 42)
        Me.TableLayoutPanel9.TabIndex = 1
        '
        'frmSeries
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(1156, 726)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1172, 763)
        Me.Name = "frmSeries"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Manage Data Series"
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.mnuSelect.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.mnuFiles.ResumeLayout(False)
        Me.mnuOpen.ResumeLayout(False)
        Me.mnuAdd.ResumeLayout(False)
        Me.frameSeries.ResumeLayout(False)
        Me.frameSeries.PerformLayout()
        Me.tblSeries.ResumeLayout(False)
        Me.tblSeries.PerformLayout()
        CType(Me.dgSeries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.mnuCalc.ResumeLayout(False)
        Me.mnuBuild.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
