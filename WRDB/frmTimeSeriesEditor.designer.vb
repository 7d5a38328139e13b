Partial Class frmTimeSeriesEditor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimeSeriesEditor))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CollapsibleSplitter1 = New WRDB.Controls.CollapsibleSplitter()
        Me.Zed = New ZedGraph.ZedGraphControl()
        Me.tbMain = New WRDB.Controls.ToolStripEx()
        Me.tbZoomWin = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomPrev = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSelect = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectWin = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectNone = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbLayers = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbLyrMon = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbLyrFld = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbLyrSel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbLyrAdj = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbLyrChg = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblStationID = New System.Windows.Forms.Label()
        Me.chkPermanentlyDeleteAdjust = New System.Windows.Forms.CheckBox()
        Me.lblQCode = New System.Windows.Forms.Label()
        Me.cboQCode = New System.Windows.Forms.ComboBox()
        Me.lblFld = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.chkHideQCode = New System.Windows.Forms.CheckBox()
        Me.cboMonLCode = New System.Windows.Forms.ComboBox()
        Me.cboMonPCode = New System.Windows.Forms.ComboBox()
        Me.cboMonStationID = New System.Windows.Forms.ComboBox()
        Me.cboMonCCode = New System.Windows.Forms.ComboBox()
        Me.lblMonStationID = New System.Windows.Forms.Label()
        Me.lblMonPCode = New System.Windows.Forms.Label()
        Me.lblMonCCode = New System.Windows.Forms.Label()
        Me.lblMonLCode = New System.Windows.Forms.Label()
        Me.cboMonQCode = New System.Windows.Forms.ComboBox()
        Me.lblMonQCode = New System.Windows.Forms.Label()
        Me.cboFldQCode = New System.Windows.Forms.ComboBox()
        Me.cboFldLCode = New System.Windows.Forms.ComboBox()
        Me.cboFldPCode = New System.Windows.Forms.ComboBox()
        Me.cboFldStationID = New System.Windows.Forms.ComboBox()
        Me.cboFldCCode = New System.Windows.Forms.ComboBox()
        Me.cboFldTable = New System.Windows.Forms.ComboBox()
        Me.lblFldTable = New System.Windows.Forms.Label()
        Me.lblFldPCode = New System.Windows.Forms.Label()
        Me.lblFldStationID = New System.Windows.Forms.Label()
        Me.lblFldCCode = New System.Windows.Forms.Label()
        Me.lblFldLCode = New System.Windows.Forms.Label()
        Me.lblFldQCode = New System.Windows.Forms.Label()
        Me.txtOutlierMin = New System.Windows.Forms.TextBox()
        Me.lblOutlierMin = New System.Windows.Forms.Label()
        Me.lblOutlierMax = New System.Windows.Forms.Label()
        Me.txtOutlierMax = New System.Windows.Forms.TextBox()
        Me.cboAction = New System.Windows.Forms.ComboBox()
        Me.lblAction = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.lnkMonShow = New System.Windows.Forms.LinkLabel()
        Me.lnkFldShow = New System.Windows.Forms.LinkLabel()
        Me.lblNumSelected = New System.Windows.Forms.Label()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRefreshing = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.CollapsibleSplitter1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CollapsibleSplitter1.Panel1.SuspendLayout()
        Me.CollapsibleSplitter1.Panel2.SuspendLayout()
        Me.CollapsibleSplitter1.SuspendLayout()
        Me.tbMain.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CollapsibleSplitter1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1362, 795)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'CollapsibleSplitter1
        '
        Me.CollapsibleSplitter1.AnimationDelay = 20
        Me.CollapsibleSplitter1.AnimationStep = 20
        Me.CollapsibleSplitter1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CollapsibleSplitter1.ExpandedDistance = 718
        Me.CollapsibleSplitter1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.CollapsibleSplitter1.IsCollapsed = False
        Me.CollapsibleSplitter1.Location = New System.Drawing.Point(2, 2)
        Me.CollapsibleSplitter1.Margin = New System.Windows.Forms.Padding(2)
        Me.CollapsibleSplitter1.Name = "CollapsibleSplitter1"
        '
        'CollapsibleSplitter1.Panel1
        '
        Me.CollapsibleSplitter1.Panel1.Controls.Add(Me.Zed)
        Me.CollapsibleSplitter1.Panel1.Controls.Add(Me.tbMain)
        '
        'CollapsibleSplitter1.Panel2
        '
        Me.CollapsibleSplitter1.Panel2.Controls.Add(Me.TableLayoutPanel4)
        Me.CollapsibleSplitter1.Panel2MinSize = 260
        Me.CollapsibleSplitter1.Size = New System.Drawing.Size(1358, 757)
        Me.CollapsibleSplitter1.SplitterDistance = 718
        Me.CollapsibleSplitter1.SplitterWidth = 8
        Me.CollapsibleSplitter1.TabIndex = 0
        Me.CollapsibleSplitter1.UseAnimations = False
        Me.CollapsibleSplitter1.VisualStyle = WRDB.Controls.VisualStyles.Default
        '
        'Zed
        '
        Me.Zed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Zed.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Zed.Location = New System.Drawing.Point(0, 47)
        Me.Zed.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Zed.Name = "Zed"
        Me.Zed.ScrollMaxX = 0R
        Me.Zed.ScrollMaxY = 0R
        Me.Zed.ScrollMaxY2 = 0R
        Me.Zed.ScrollMinX = 0R
        Me.Zed.ScrollMinY = 0R
        Me.Zed.ScrollMinY2 = 0R
        Me.Zed.Size = New System.Drawing.Size(718, 710)
        Me.Zed.TabIndex = 1
        Me.Zed.Visible = False
        '
        'tbMain
        '
        Me.tbMain.ClickThrough = True
        Me.tbMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbZoomWin, Me.tbZoomPrev, Me.tbZoomAll, Me.ToolStripSeparator1, Me.tbSelect, Me.tbSelectWin, Me.tbSelectAll, Me.tbSelectNone, Me.ToolStripSeparator2, Me.tbLayers})
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.Size = New System.Drawing.Size(718, 47)
        Me.tbMain.TabIndex = 0
        Me.tbMain.Text = "ToolStripEx1"
        '
        'tbZoomWin
        '
        Me.tbZoomWin.Image = Global.WRDB.My.Resources.Resources.zoomwin
        Me.tbZoomWin.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbZoomWin.Name = "tbZoomWin"
        Me.tbZoomWin.Size = New System.Drawing.Size(39, 44)
        Me.tbZoomWin.Text = "Win"
        Me.tbZoomWin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbZoomWin.ToolTipText = "Click to set zoom/pan mode (will deselect point selection mode) (Ctrl-W)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'tbZoomPrev
        '
        Me.tbZoomPrev.Image = Global.WRDB.My.Resources.Resources.zoomprev
        Me.tbZoomPrev.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbZoomPrev.Name = "tbZoomPrev"
        Me.tbZoomPrev.Size = New System.Drawing.Size(41, 44)
        Me.tbZoomPrev.Tag = "Zoom to Previous"
        Me.tbZoomPrev.Text = "Prev"
        Me.tbZoomPrev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbZoomPrev.ToolTipText = "Zoom previous (Ctrl-P)"
        '
        'tbZoomAll
        '
        Me.tbZoomAll.Image = Global.WRDB.My.Resources.Resources.zoomextents
        Me.tbZoomAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbZoomAll.Name = "tbZoomAll"
        Me.tbZoomAll.Size = New System.Drawing.Size(47, 44)
        Me.tbZoomAll.Tag = "Zoom to All"
        Me.tbZoomAll.Text = "  All  "
        Me.tbZoomAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbZoomAll.ToolTipText = "Zoom all (axis limits all reset to ""auto"") (Ctrl-Z)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'tbSelect
        '
        Me.tbSelect.Image = Global.WRDB.My.Resources.Resources.BtngraphSelect
        Me.tbSelect.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbSelect.Name = "tbSelect"
        Me.tbSelect.Size = New System.Drawing.Size(69, 44)
        Me.tbSelect.Text = "Sel Date"
        Me.tbSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSelect.ToolTipText = "Click to enable point selection mode by date range (Ctrl-S)"
        '
        'tbSelectWin
        '
        Me.tbSelectWin.Image = Global.WRDB.My.Resources.Resources.BtngraphSelectWin
        Me.tbSelectWin.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbSelectWin.Name = "tbSelectWin"
        Me.tbSelectWin.Size = New System.Drawing.Size(63, 44)
        Me.tbSelectWin.Text = "Sel Win"
        Me.tbSelectWin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSelectWin.ToolTipText = "Click to enable point selection mode by window (Ctrl-B)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Not available for dr" &
    "ift correction)"
        '
        'tbSelectAll
        '
        Me.tbSelectAll.Image = Global.WRDB.My.Resources.Resources.BtngraphSelectAll
        Me.tbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectAll.Name = "tbSelectAll"
        Me.tbSelectAll.Size = New System.Drawing.Size(55, 44)
        Me.tbSelectAll.Text = "Sel All"
        Me.tbSelectAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSelectAll.ToolTipText = "Click to select all points (Ctrl-A)"
        '
        'tbSelectNone
        '
        Me.tbSelectNone.Image = Global.WRDB.My.Resources.Resources.BtngraphSelectNone
        Me.tbSelectNone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectNone.Name = "tbSelectNone"
        Me.tbSelectNone.Size = New System.Drawing.Size(73, 44)
        Me.tbSelectNone.Text = "Sel None"
        Me.tbSelectNone.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSelectNone.ToolTipText = "Click to clear selected points (Esc)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 47)
        '
        'tbLayers
        '
        Me.tbLayers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbLyrMon, Me.tbLyrFld, Me.tbLyrSel, Me.tbLyrAdj, Me.tbLyrChg})
        Me.tbLayers.Image = Global.WRDB.My.Resources.Resources.BtnEditTS
        Me.tbLayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayers.Name = "tbLayers"
        Me.tbLayers.Size = New System.Drawing.Size(64, 44)
        Me.tbLayers.Text = "Layers"
        Me.tbLayers.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbLayers.ToolTipText = "Show and hide graph layers"
        '
        'tbLyrMon
        '
        Me.tbLyrMon.Checked = True
        Me.tbLyrMon.CheckOnClick = True
        Me.tbLyrMon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tbLyrMon.Name = "tbLyrMon"
        Me.tbLyrMon.Size = New System.Drawing.Size(193, 26)
        Me.tbLyrMon.Text = "Monitored"
        '
        'tbLyrFld
        '
        Me.tbLyrFld.Checked = True
        Me.tbLyrFld.CheckOnClick = True
        Me.tbLyrFld.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tbLyrFld.Name = "tbLyrFld"
        Me.tbLyrFld.Size = New System.Drawing.Size(193, 26)
        Me.tbLyrFld.Text = "Field Measured"
        '
        'tbLyrSel
        '
        Me.tbLyrSel.Checked = True
        Me.tbLyrSel.CheckOnClick = True
        Me.tbLyrSel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tbLyrSel.Name = "tbLyrSel"
        Me.tbLyrSel.Size = New System.Drawing.Size(193, 26)
        Me.tbLyrSel.Text = "Selected"
        '
        'tbLyrAdj
        '
        Me.tbLyrAdj.Checked = True
        Me.tbLyrAdj.CheckOnClick = True
        Me.tbLyrAdj.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tbLyrAdj.Name = "tbLyrAdj"
        Me.tbLyrAdj.Size = New System.Drawing.Size(193, 26)
        Me.tbLyrAdj.Text = "Adjusted"
        '
        'tbLyrChg
        '
        Me.tbLyrChg.Checked = True
        Me.tbLyrChg.CheckOnClick = True
        Me.tbLyrChg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tbLyrChg.Name = "tbLyrChg"
        Me.tbLyrChg.Size = New System.Drawing.Size(193, 26)
        Me.tbLyrChg.Text = "Changed"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblNumSelected, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lnkHelp, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(632, 757)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoScroll = True
        Me.TableLayoutPanel2.AutoScrollMargin = New System.Drawing.Size(0, 250)
        Me.TableLayoutPanel2.AutoScrollMinSize = New System.Drawing.Size(0, 250)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblStationID, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPermanentlyDeleteAdjust, 0, 20)
        Me.TableLayoutPanel2.Controls.Add(Me.lblQCode, 0, 21)
        Me.TableLayoutPanel2.Controls.Add(Me.cboQCode, 1, 21)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFld, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.btnApply, 1, 23)
        Me.TableLayoutPanel2.Controls.Add(Me.btnUpdate, 1, 24)
        Me.TableLayoutPanel2.Controls.Add(Me.btnReset, 0, 23)
        Me.TableLayoutPanel2.Controls.Add(Me.chkHideQCode, 0, 22)
        Me.TableLayoutPanel2.Controls.Add(Me.cboMonLCode, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.cboMonPCode, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cboMonStationID, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cboMonCCode, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMonStationID, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMonPCode, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMonCCode, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMonLCode, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.cboMonQCode, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMonQCode, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.cboFldQCode, 1, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.cboFldLCode, 1, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.cboFldPCode, 1, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.cboFldStationID, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.cboFldCCode, 1, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.cboFldTable, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFldTable, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFldPCode, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFldStationID, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFldCCode, 0, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFldLCode, 0, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFldQCode, 0, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOutlierMin, 1, 18)
        Me.TableLayoutPanel2.Controls.Add(Me.lblOutlierMin, 0, 18)
        Me.TableLayoutPanel2.Controls.Add(Me.lblOutlierMax, 0, 19)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOutlierMax, 1, 19)
        Me.TableLayoutPanel2.Controls.Add(Me.cboAction, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAction, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 17)
        Me.TableLayoutPanel2.Controls.Add(Me.btnBackup, 0, 24)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkMonShow, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkFldShow, 0, 13)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
        Me.TableLayoutPanel2.RowCount = 26
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(628, 697)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblStationID
        '
        Me.lblStationID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStationID.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblStationID, 2)
        Me.lblStationID.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStationID.Location = New System.Drawing.Point(143, 60)
        Me.lblStationID.Margin = New System.Windows.Forms.Padding(2)
        Me.lblStationID.Name = "lblStationID"
        Me.lblStationID.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblStationID.Size = New System.Drawing.Size(298, 22)
        Me.lblStationID.TabIndex = 2
        Me.lblStationID.Text = "Selected Monitoring Data to be Adjusted:"
        Me.lblStationID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPermanentlyDeleteAdjust
        '
        Me.chkPermanentlyDeleteAdjust.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkPermanentlyDeleteAdjust, 2)
        Me.HelpProvider1.SetHelpString(Me.chkPermanentlyDeleteAdjust, "If checked, then records that are being deleted or adjusted will be permanently r" &
        "emoved from the table; otherwise they will be assigned the specified QCode and r" &
        "etained.")
        Me.chkPermanentlyDeleteAdjust.Location = New System.Drawing.Point(2, 600)
        Me.chkPermanentlyDeleteAdjust.Margin = New System.Windows.Forms.Padding(2)
        Me.chkPermanentlyDeleteAdjust.Name = "chkPermanentlyDeleteAdjust"
        Me.HelpProvider1.SetShowHelp(Me.chkPermanentlyDeleteAdjust, True)
        Me.chkPermanentlyDeleteAdjust.Size = New System.Drawing.Size(208, 24)
        Me.chkPermanentlyDeleteAdjust.TabIndex = 33
        Me.chkPermanentlyDeleteAdjust.Text = "&Permanently Delete/Adjust"
        Me.chkPermanentlyDeleteAdjust.UseVisualStyleBackColor = True
        '
        'lblQCode
        '
        Me.lblQCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblQCode.AutoSize = True
        Me.lblQCode.Location = New System.Drawing.Point(2, 632)
        Me.lblQCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblQCode.Name = "lblQCode"
        Me.lblQCode.Size = New System.Drawing.Size(115, 20)
        Me.lblQCode.TabIndex = 34
        Me.lblQCode.Text = "D&eleted QCode:"
        '
        'cboQCode
        '
        Me.cboQCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboQCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQCode.DropDownWidth = 132
        Me.cboQCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboQCode, "This QCode will be assigned to deleted or adjusted records; records with this QCod" &
        "e can also optionally be omitted from the graph.")
        Me.cboQCode.Location = New System.Drawing.Point(294, 628)
        Me.cboQCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboQCode.Name = "cboQCode"
        Me.HelpProvider1.SetShowHelp(Me.cboQCode, True)
        Me.cboQCode.Size = New System.Drawing.Size(289, 28)
        Me.cboQCode.Sorted = True
        Me.cboQCode.TabIndex = 35
        '
        'lblFld
        '
        Me.lblFld.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblFld.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblFld, 2)
        Me.lblFld.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFld.Location = New System.Drawing.Point(183, 270)
        Me.lblFld.Margin = New System.Windows.Forms.Padding(2)
        Me.lblFld.Name = "lblFld"
        Me.lblFld.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblFld.Size = New System.Drawing.Size(219, 22)
        Me.lblFld.TabIndex = 14
        Me.lblFld.Text = "Selected Reference Field Data:"
        Me.lblFld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.AutoSize = True
        Me.btnApply.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnApply, "Click this button to preview the results of the specified data adjustment action")
        Me.btnApply.Location = New System.Drawing.Point(294, 688)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.HelpProvider1.SetShowHelp(Me.btnApply, True)
        Me.btnApply.Size = New System.Drawing.Size(289, 30)
        Me.btnApply.TabIndex = 38
        Me.btnApply.Text = "&Perform Action"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.AutoSize = True
        Me.btnUpdate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUpdate.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.btnUpdate, "Click this button to update the Working table with the Monitoring data, applying " &
        "the actions just previewed.")
        Me.btnUpdate.Location = New System.Drawing.Point(294, 722)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(2)
        Me.btnUpdate.Name = "btnUpdate"
        Me.HelpProvider1.SetShowHelp(Me.btnUpdate, True)
        Me.btnUpdate.Size = New System.Drawing.Size(289, 30)
        Me.btnUpdate.TabIndex = 40
        Me.btnUpdate.Text = "&Update Table..."
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReset.AutoSize = True
        Me.btnReset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnReset, "Click to reset any pending action")
        Me.btnReset.Location = New System.Drawing.Point(2, 688)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReset.Name = "btnReset"
        Me.HelpProvider1.SetShowHelp(Me.btnReset, True)
        Me.btnReset.Size = New System.Drawing.Size(288, 30)
        Me.btnReset.TabIndex = 37
        Me.btnReset.Text = "&Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'chkHideQCode
        '
        Me.chkHideQCode.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkHideQCode, 2)
        Me.HelpProvider1.SetHelpString(Me.chkHideQCode, resources.GetString("chkHideQCode.HelpString"))
        Me.chkHideQCode.Location = New System.Drawing.Point(2, 660)
        Me.chkHideQCode.Margin = New System.Windows.Forms.Padding(2)
        Me.chkHideQCode.Name = "chkHideQCode"
        Me.HelpProvider1.SetShowHelp(Me.chkHideQCode, True)
        Me.chkHideQCode.Size = New System.Drawing.Size(257, 24)
        Me.chkHideQCode.TabIndex = 36
        Me.chkHideQCode.Text = "&Hide Points With Specified QCode"
        Me.chkHideQCode.UseVisualStyleBackColor = True
        '
        'cboMonLCode
        '
        Me.cboMonLCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMonLCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonLCode.DropDownWidth = 132
        Me.cboMonLCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMonLCode, "Select the LCode for the monitoring data to be edited")
        Me.cboMonLCode.Location = New System.Drawing.Point(294, 206)
        Me.cboMonLCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMonLCode.Name = "cboMonLCode"
        Me.HelpProvider1.SetShowHelp(Me.cboMonLCode, True)
        Me.cboMonLCode.Size = New System.Drawing.Size(289, 28)
        Me.cboMonLCode.Sorted = True
        Me.cboMonLCode.TabIndex = 11
        Me.cboMonLCode.Visible = False
        '
        'cboMonPCode
        '
        Me.cboMonPCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMonPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonPCode.DropDownWidth = 132
        Me.cboMonPCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMonPCode, "Select the PCode for the monitoring data to be edited")
        Me.cboMonPCode.Location = New System.Drawing.Point(294, 118)
        Me.cboMonPCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMonPCode.Name = "cboMonPCode"
        Me.HelpProvider1.SetShowHelp(Me.cboMonPCode, True)
        Me.cboMonPCode.Size = New System.Drawing.Size(289, 28)
        Me.cboMonPCode.Sorted = True
        Me.cboMonPCode.TabIndex = 6
        '
        'cboMonStationID
        '
        Me.cboMonStationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMonStationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonStationID.DropDownWidth = 132
        Me.cboMonStationID.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMonStationID, "Select the Station ID monitoring data to be edited.")
        Me.cboMonStationID.Location = New System.Drawing.Point(294, 86)
        Me.cboMonStationID.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMonStationID.Name = "cboMonStationID"
        Me.HelpProvider1.SetShowHelp(Me.cboMonStationID, True)
        Me.cboMonStationID.Size = New System.Drawing.Size(289, 28)
        Me.cboMonStationID.Sorted = True
        Me.cboMonStationID.TabIndex = 4
        '
        'cboMonCCode
        '
        Me.cboMonCCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMonCCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonCCode.DropDownWidth = 132
        Me.cboMonCCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMonCCode, "Select the CCode for the monitoring data to be edited")
        Me.cboMonCCode.Location = New System.Drawing.Point(294, 174)
        Me.cboMonCCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMonCCode.Name = "cboMonCCode"
        Me.HelpProvider1.SetShowHelp(Me.cboMonCCode, True)
        Me.cboMonCCode.Size = New System.Drawing.Size(289, 28)
        Me.cboMonCCode.Sorted = True
        Me.cboMonCCode.TabIndex = 9
        Me.cboMonCCode.Visible = False
        '
        'lblMonStationID
        '
        Me.lblMonStationID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMonStationID.AutoSize = True
        Me.lblMonStationID.Location = New System.Drawing.Point(2, 90)
        Me.lblMonStationID.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMonStationID.Name = "lblMonStationID"
        Me.lblMonStationID.Size = New System.Drawing.Size(78, 20)
        Me.lblMonStationID.TabIndex = 3
        Me.lblMonStationID.Text = "&Station ID:"
        '
        'lblMonPCode
        '
        Me.lblMonPCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMonPCode.AutoSize = True
        Me.lblMonPCode.Location = New System.Drawing.Point(2, 122)
        Me.lblMonPCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMonPCode.Name = "lblMonPCode"
        Me.lblMonPCode.Size = New System.Drawing.Size(55, 20)
        Me.lblMonPCode.TabIndex = 5
        Me.lblMonPCode.Text = "&PCode:"
        '
        'lblMonCCode
        '
        Me.lblMonCCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMonCCode.AutoSize = True
        Me.lblMonCCode.Location = New System.Drawing.Point(2, 178)
        Me.lblMonCCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMonCCode.Name = "lblMonCCode"
        Me.lblMonCCode.Size = New System.Drawing.Size(56, 20)
        Me.lblMonCCode.TabIndex = 8
        Me.lblMonCCode.Text = "&CCode:"
        Me.lblMonCCode.Visible = False
        '
        'lblMonLCode
        '
        Me.lblMonLCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMonLCode.AutoSize = True
        Me.lblMonLCode.Location = New System.Drawing.Point(2, 210)
        Me.lblMonLCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMonLCode.Name = "lblMonLCode"
        Me.lblMonLCode.Size = New System.Drawing.Size(53, 20)
        Me.lblMonLCode.TabIndex = 10
        Me.lblMonLCode.Text = "&LCode:"
        Me.lblMonLCode.Visible = False
        '
        'cboMonQCode
        '
        Me.cboMonQCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMonQCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonQCode.DropDownWidth = 132
        Me.cboMonQCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMonQCode, "Select the QCode for the monitoring data to be edited")
        Me.cboMonQCode.Location = New System.Drawing.Point(294, 238)
        Me.cboMonQCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMonQCode.Name = "cboMonQCode"
        Me.HelpProvider1.SetShowHelp(Me.cboMonQCode, True)
        Me.cboMonQCode.Size = New System.Drawing.Size(289, 28)
        Me.cboMonQCode.Sorted = True
        Me.cboMonQCode.TabIndex = 13
        Me.cboMonQCode.Visible = False
        '
        'lblMonQCode
        '
        Me.lblMonQCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMonQCode.AutoSize = True
        Me.lblMonQCode.Location = New System.Drawing.Point(2, 242)
        Me.lblMonQCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMonQCode.Name = "lblMonQCode"
        Me.lblMonQCode.Size = New System.Drawing.Size(58, 20)
        Me.lblMonQCode.TabIndex = 12
        Me.lblMonQCode.Text = "&QCode:"
        Me.lblMonQCode.Visible = False
        '
        'cboFldQCode
        '
        Me.cboFldQCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFldQCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFldQCode.DropDownWidth = 132
        Me.cboFldQCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboFldQCode, "If you want to automatically adjust monitoring data using measured field data (or" &
        " display a second dataset when doing manual corrections), select the table, Stati" &
        "on ID, PCode, CCode, LCode, and QCode.")
        Me.cboFldQCode.Location = New System.Drawing.Point(294, 480)
        Me.cboFldQCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboFldQCode.Name = "cboFldQCode"
        Me.HelpProvider1.SetShowHelp(Me.cboFldQCode, True)
        Me.cboFldQCode.Size = New System.Drawing.Size(289, 28)
        Me.cboFldQCode.Sorted = True
        Me.cboFldQCode.TabIndex = 27
        Me.cboFldQCode.Visible = False
        '
        'cboFldLCode
        '
        Me.cboFldLCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFldLCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFldLCode.DropDownWidth = 132
        Me.cboFldLCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboFldLCode, "If you want to automatically adjust monitoring data using measured field data (or" &
        " display a second dataset when doing manual corrections), select the table, Stati" &
        "on ID, PCode, CCode, LCode, and QCode.")
        Me.cboFldLCode.Location = New System.Drawing.Point(294, 448)
        Me.cboFldLCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboFldLCode.Name = "cboFldLCode"
        Me.HelpProvider1.SetShowHelp(Me.cboFldLCode, True)
        Me.cboFldLCode.Size = New System.Drawing.Size(289, 28)
        Me.cboFldLCode.Sorted = True
        Me.cboFldLCode.TabIndex = 25
        Me.cboFldLCode.Visible = False
        '
        'cboFldPCode
        '
        Me.cboFldPCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFldPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFldPCode.DropDownWidth = 132
        Me.cboFldPCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboFldPCode, "If you want to automatically adjust monitoring data using measured field data (or" &
        " display a second dataset when doing manual corrections), select the table, Stati" &
        "on ID, PCode, CCode, LCode, and QCode.")
        Me.cboFldPCode.Location = New System.Drawing.Point(294, 360)
        Me.cboFldPCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboFldPCode.Name = "cboFldPCode"
        Me.HelpProvider1.SetShowHelp(Me.cboFldPCode, True)
        Me.cboFldPCode.Size = New System.Drawing.Size(289, 28)
        Me.cboFldPCode.Sorted = True
        Me.cboFldPCode.TabIndex = 20
        '
        'cboFldStationID
        '
        Me.cboFldStationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFldStationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFldStationID.DropDownWidth = 132
        Me.cboFldStationID.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboFldStationID, "If you want to automatically adjust monitoring data using measured field data (or" &
        " display a second dataset when doing manual corrections), select the table, Stati" &
        "on ID, PCode, CCode, LCode, and QCode.")
        Me.cboFldStationID.Location = New System.Drawing.Point(294, 328)
        Me.cboFldStationID.Margin = New System.Windows.Forms.Padding(2)
        Me.cboFldStationID.Name = "cboFldStationID"
        Me.HelpProvider1.SetShowHelp(Me.cboFldStationID, True)
        Me.cboFldStationID.Size = New System.Drawing.Size(289, 28)
        Me.cboFldStationID.Sorted = True
        Me.cboFldStationID.TabIndex = 18
        '
        'cboFldCCode
        '
        Me.cboFldCCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFldCCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFldCCode.DropDownWidth = 132
        Me.cboFldCCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboFldCCode, "If you want to automatically adjust monitoring data using measured field data (or" &
        " display a second dataset when doing manual corrections), select the table, Stati" &
        "on ID, PCode, CCode, LCode, and QCode.")
        Me.cboFldCCode.Location = New System.Drawing.Point(294, 416)
        Me.cboFldCCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboFldCCode.Name = "cboFldCCode"
        Me.HelpProvider1.SetShowHelp(Me.cboFldCCode, True)
        Me.cboFldCCode.Size = New System.Drawing.Size(289, 28)
        Me.cboFldCCode.Sorted = True
        Me.cboFldCCode.TabIndex = 23
        Me.cboFldCCode.Visible = False
        '
        'cboFldTable
        '
        Me.cboFldTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFldTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFldTable.DropDownWidth = 132
        Me.cboFldTable.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboFldTable, "If you want to automatically adjust monitoring data using measured field data (or" &
        " display a second dataset when doing manual corrections), select the table, Stati" &
        "on ID, PCode, CCode, LCode, and QCode.")
        Me.cboFldTable.Location = New System.Drawing.Point(294, 296)
        Me.cboFldTable.Margin = New System.Windows.Forms.Padding(2)
        Me.cboFldTable.Name = "cboFldTable"
        Me.HelpProvider1.SetShowHelp(Me.cboFldTable, True)
        Me.cboFldTable.Size = New System.Drawing.Size(289, 28)
        Me.cboFldTable.Sorted = True
        Me.cboFldTable.TabIndex = 16
        '
        'lblFldTable
        '
        Me.lblFldTable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFldTable.AutoSize = True
        Me.lblFldTable.Location = New System.Drawing.Point(2, 300)
        Me.lblFldTable.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFldTable.Name = "lblFldTable"
        Me.lblFldTable.Size = New System.Drawing.Size(47, 20)
        Me.lblFldTable.TabIndex = 15
        Me.lblFldTable.Text = "&Table:"
        '
        'lblFldPCode
        '
        Me.lblFldPCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFldPCode.AutoSize = True
        Me.lblFldPCode.Location = New System.Drawing.Point(2, 364)
        Me.lblFldPCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFldPCode.Name = "lblFldPCode"
        Me.lblFldPCode.Size = New System.Drawing.Size(55, 20)
        Me.lblFldPCode.TabIndex = 19
        Me.lblFldPCode.Text = "&PCode:"
        '
        'lblFldStationID
        '
        Me.lblFldStationID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFldStationID.AutoSize = True
        Me.lblFldStationID.Location = New System.Drawing.Point(2, 332)
        Me.lblFldStationID.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFldStationID.Name = "lblFldStationID"
        Me.lblFldStationID.Size = New System.Drawing.Size(78, 20)
        Me.lblFldStationID.TabIndex = 17
        Me.lblFldStationID.Text = "&Station ID:"
        '
        'lblFldCCode
        '
        Me.lblFldCCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFldCCode.AutoSize = True
        Me.lblFldCCode.Location = New System.Drawing.Point(2, 420)
        Me.lblFldCCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFldCCode.Name = "lblFldCCode"
        Me.lblFldCCode.Size = New System.Drawing.Size(56, 20)
        Me.lblFldCCode.TabIndex = 22
        Me.lblFldCCode.Text = "&CCode:"
        Me.lblFldCCode.Visible = False
        '
        'lblFldLCode
        '
        Me.lblFldLCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFldLCode.AutoSize = True
        Me.lblFldLCode.Location = New System.Drawing.Point(2, 452)
        Me.lblFldLCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFldLCode.Name = "lblFldLCode"
        Me.lblFldLCode.Size = New System.Drawing.Size(53, 20)
        Me.lblFldLCode.TabIndex = 24
        Me.lblFldLCode.Text = "&LCode:"
        Me.lblFldLCode.Visible = False
        '
        'lblFldQCode
        '
        Me.lblFldQCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFldQCode.AutoSize = True
        Me.lblFldQCode.Location = New System.Drawing.Point(2, 484)
        Me.lblFldQCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFldQCode.Name = "lblFldQCode"
        Me.lblFldQCode.Size = New System.Drawing.Size(58, 20)
        Me.lblFldQCode.TabIndex = 26
        Me.lblFldQCode.Text = "&QCode:"
        Me.lblFldQCode.Visible = False
        '
        'txtOutlierMin
        '
        Me.txtOutlierMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtOutlierMin, "Enter numeric values here")
        Me.txtOutlierMin.Location = New System.Drawing.Point(294, 538)
        Me.txtOutlierMin.Margin = New System.Windows.Forms.Padding(2)
        Me.txtOutlierMin.Name = "txtOutlierMin"
        Me.HelpProvider1.SetShowHelp(Me.txtOutlierMin, True)
        Me.txtOutlierMin.Size = New System.Drawing.Size(289, 27)
        Me.txtOutlierMin.TabIndex = 30
        '
        'lblOutlierMin
        '
        Me.lblOutlierMin.AutoSize = True
        Me.lblOutlierMin.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblOutlierMin.Location = New System.Drawing.Point(2, 538)
        Me.lblOutlierMin.Margin = New System.Windows.Forms.Padding(2)
        Me.lblOutlierMin.Name = "lblOutlierMin"
        Me.lblOutlierMin.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblOutlierMin.Size = New System.Drawing.Size(86, 22)
        Me.lblOutlierMin.TabIndex = 29
        Me.lblOutlierMin.Text = "Mi&n Outlier:"
        '
        'lblOutlierMax
        '
        Me.lblOutlierMax.AutoSize = True
        Me.lblOutlierMax.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblOutlierMax.Location = New System.Drawing.Point(2, 569)
        Me.lblOutlierMax.Margin = New System.Windows.Forms.Padding(2)
        Me.lblOutlierMax.Name = "lblOutlierMax"
        Me.lblOutlierMax.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblOutlierMax.Size = New System.Drawing.Size(89, 22)
        Me.lblOutlierMax.TabIndex = 31
        Me.lblOutlierMax.Text = "Ma&x Outlier:"
        '
        'txtOutlierMax
        '
        Me.txtOutlierMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtOutlierMax, "Enter numeric values here")
        Me.txtOutlierMax.Location = New System.Drawing.Point(294, 569)
        Me.txtOutlierMax.Margin = New System.Windows.Forms.Padding(2)
        Me.txtOutlierMax.Name = "txtOutlierMax"
        Me.HelpProvider1.SetShowHelp(Me.txtOutlierMax, True)
        Me.txtOutlierMax.Size = New System.Drawing.Size(289, 27)
        Me.txtOutlierMax.TabIndex = 32
        '
        'cboAction
        '
        Me.cboAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboAction, 2)
        Me.cboAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAction.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboAction, "Select the data adjustment action to perform on the selected data.")
        Me.cboAction.Location = New System.Drawing.Point(2, 28)
        Me.cboAction.Margin = New System.Windows.Forms.Padding(2)
        Me.cboAction.Name = "cboAction"
        Me.HelpProvider1.SetShowHelp(Me.cboAction, True)
        Me.cboAction.Size = New System.Drawing.Size(581, 28)
        Me.cboAction.TabIndex = 1
        '
        'lblAction
        '
        Me.lblAction.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAction.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblAction, 2)
        Me.lblAction.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblAction.Location = New System.Drawing.Point(201, 2)
        Me.lblAction.Margin = New System.Windows.Forms.Padding(2)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblAction.Size = New System.Drawing.Size(183, 22)
        Me.lblAction.TabIndex = 0
        Me.lblAction.Text = "Data Adjustment A&ction:"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(196, 512)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(192, 22)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Data Adjustment Options:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBackup
        '
        Me.btnBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBackup.AutoSize = True
        Me.btnBackup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnBackup, "This will create a backup of current Working table to make it easier to restore t" &
        "he table if you make a mistake.")
        Me.btnBackup.Location = New System.Drawing.Point(2, 722)
        Me.btnBackup.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBackup.Name = "btnBackup"
        Me.HelpProvider1.SetShowHelp(Me.btnBackup, True)
        Me.btnBackup.Size = New System.Drawing.Size(288, 30)
        Me.btnBackup.TabIndex = 39
        Me.btnBackup.Text = "&Backup"
        Me.btnBackup.UseVisualStyleBackColor = True
        '
        'lnkMonShow
        '
        Me.lnkMonShow.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkMonShow.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lnkMonShow, 2)
        Me.lnkMonShow.Location = New System.Drawing.Point(222, 148)
        Me.lnkMonShow.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkMonShow.Name = "lnkMonShow"
        Me.lnkMonShow.Padding = New System.Windows.Forms.Padding(2)
        Me.lnkMonShow.Size = New System.Drawing.Size(140, 24)
        Me.lnkMonShow.TabIndex = 7
        Me.lnkMonShow.TabStop = True
        Me.lnkMonShow.Text = "Show More Filters..."
        Me.ToolTip1.SetToolTip(Me.lnkMonShow, "Show/Hide Additional Monitoring Data Filters...")
        '
        'lnkFldShow
        '
        Me.lnkFldShow.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkFldShow.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lnkFldShow, 2)
        Me.lnkFldShow.Location = New System.Drawing.Point(222, 390)
        Me.lnkFldShow.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkFldShow.Name = "lnkFldShow"
        Me.lnkFldShow.Padding = New System.Windows.Forms.Padding(2)
        Me.lnkFldShow.Size = New System.Drawing.Size(140, 24)
        Me.lnkFldShow.TabIndex = 21
        Me.lnkFldShow.TabStop = True
        Me.lnkFldShow.Text = "Show More Filters..."
        Me.ToolTip1.SetToolTip(Me.lnkFldShow, "Show/Hide Additional Field Data Filters...")
        '
        'lblNumSelected
        '
        Me.lblNumSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumSelected.AutoSize = True
        Me.lblNumSelected.Location = New System.Drawing.Point(2, 737)
        Me.lblNumSelected.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNumSelected.Name = "lblNumSelected"
        Me.lblNumSelected.Size = New System.Drawing.Size(131, 20)
        Me.lblNumSelected.TabIndex = 42
        Me.lblNumSelected.Text = "All Points Selected"
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.AutoSize = True
        Me.lnkHelp.Location = New System.Drawing.Point(2, 701)
        Me.lnkHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Padding = New System.Windows.Forms.Padding(0, 8, 0, 8)
        Me.lnkHelp.Size = New System.Drawing.Size(166, 36)
        Me.lnkHelp.TabIndex = 41
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "How do I use this form?"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.lblRefreshing, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnClose, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 761)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1362, 34)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'lblRefreshing
        '
        Me.lblRefreshing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRefreshing.AutoSize = True
        Me.lblRefreshing.Location = New System.Drawing.Point(2, 7)
        Me.lblRefreshing.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRefreshing.Name = "lblRefreshing"
        Me.lblRefreshing.Size = New System.Drawing.Size(122, 20)
        Me.lblRefreshing.TabIndex = 0
        Me.lblRefreshing.Text = "Refreshing data..."
        Me.lblRefreshing.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRefreshing.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.Location = New System.Drawing.Point(1281, 2)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(79, 30)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "   Close   "
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmTimeSeriesEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1378, 811)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(930, 398)
        Me.Name = "frmTimeSeriesEditor"
        Me.Padding = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.Text = "Time Series Editor"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.CollapsibleSplitter1.Panel1.ResumeLayout(False)
        Me.CollapsibleSplitter1.Panel1.PerformLayout()
        Me.CollapsibleSplitter1.Panel2.ResumeLayout(False)
        CType(Me.CollapsibleSplitter1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CollapsibleSplitter1.ResumeLayout(False)
        Me.tbMain.ResumeLayout(False)
        Me.tbMain.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
