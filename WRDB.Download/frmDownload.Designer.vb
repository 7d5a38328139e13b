Partial Class frmDownload
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDownload))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlResults = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDataCount = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblParmCount = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblStationCount = New System.Windows.Forms.Label()
        Me.pnlProgress = New System.Windows.Forms.TableLayoutPanel()
        Me.lnkCancel = New System.Windows.Forms.LinkLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.SplitMain = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutZoom = New System.Windows.Forms.TableLayoutPanel()
        Me.picPanLt = New System.Windows.Forms.PictureBox()
        Me.picPanUp = New System.Windows.Forms.PictureBox()
        Me.picPanDn = New System.Windows.Forms.PictureBox()
        Me.trkZoom = New System.Windows.Forms.TrackBar()
        Me.picPanRt = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Map = New GMap.NET.WindowsForms.GMapControl()
        Me.mnuMap = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMapSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMapSelectNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMapZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMapFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabSelect = New System.Windows.Forms.TabControl()
        Me.TabPageSetup = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lstDataSource = New System.Windows.Forms.ListBox()
        Me.lblDataSource = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtStart = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboMapType = New System.Windows.Forms.ComboBox()
        Me.chkTooltips = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtLatMax = New System.Windows.Forms.TextBox()
        Me.txtLatMin = New System.Windows.Forms.TextBox()
        Me.txtLonMax = New System.Windows.Forms.TextBox()
        Me.txtLonMin = New System.Windows.Forms.TextBox()
        Me.btnSetAOI = New System.Windows.Forms.Button()
        Me.lblSetAOI = New System.Windows.Forms.Label()
        Me.TabPageNetworks = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvNetworks = New WRDB.Controls.MyListView()
        Me.mnuSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelectOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvNetworkInfo = New WRDB.Controls.MyListView()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblNumNetworks = New System.Windows.Forms.Label()
        Me.TabPageWRDB = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.lstWRDBTables = New System.Windows.Forms.ListBox()
        Me.lstWRDBProjects = New System.Windows.Forms.ListBox()
        Me.TabPageStations = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblFilterStaName = New System.Windows.Forms.TableLayoutPanel()
        Me.chkFilterStaName = New System.Windows.Forms.CheckBox()
        Me.txtFilterStaName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnFilterStaName = New System.Windows.Forms.Button()
        Me.btnFilterStaNameClear = New System.Windows.Forms.Button()
        Me.lvStations = New WRDB.Controls.MyListView()
        Me.lblNumStations = New System.Windows.Forms.Label()
        Me.TabPageParameters = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblParameterGroup = New System.Windows.Forms.TableLayoutPanel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboParmGroup = New System.Windows.Forms.ComboBox()
        Me.lvParameters = New WRDB.Controls.MyListView()
        Me.tblFilterParmName = New System.Windows.Forms.TableLayoutPanel()
        Me.btnFilterParmNameClear = New System.Windows.Forms.Button()
        Me.btnFilterParmName = New System.Windows.Forms.Button()
        Me.txtFilterParmName = New System.Windows.Forms.TextBox()
        Me.lblFilterParmName = New System.Windows.Forms.Label()
        Me.chkFilterParmName = New System.Windows.Forms.CheckBox()
        Me.lblParameters = New System.Windows.Forms.Label()
        Me.lblNumParms = New System.Windows.Forms.Label()
        Me.TabPageSeries = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvSeries = New WRDB.Controls.MyListView()
        Me.lblNumSeries = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lvSeriesInfo = New WRDB.Controls.MyListView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.pnlResults.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        CType(Me.SplitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitMain.Panel1.SuspendLayout()
        Me.SplitMain.Panel2.SuspendLayout()
        Me.SplitMain.SuspendLayout()
        Me.TableLayoutZoom.SuspendLayout()
        CType(Me.picPanLt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPanUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPanDn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPanRt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuMap.SuspendLayout()
        Me.tabSelect.SuspendLayout()
        Me.TabPageSetup.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabPageNetworks.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.mnuSelect.SuspendLayout()
        Me.TabPageWRDB.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TabPageStations.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.tblFilterStaName.SuspendLayout()
        Me.TabPageParameters.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.tblParameterGroup.SuspendLayout()
        Me.tblFilterParmName.SuspendLayout()
        Me.TabPageSeries.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel8, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.SplitMain, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(842, 573)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.lblInfo, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.pnlResults, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.pnlProgress, 0, 2)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(76, 436)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 3
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(583, 135)
        Me.TableLayoutPanel8.TabIndex = 2
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel8.SetColumnSpan(Me.lblInfo, 3)
        Me.lblInfo.Location = New System.Drawing.Point(2, 0)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(579, 53)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlResults
        '
        Me.pnlResults.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlResults.AutoSize = True
        Me.pnlResults.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlResults.BackColor = System.Drawing.SystemColors.Info
        Me.pnlResults.ColumnCount = 7
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 396.0!))
        Me.pnlResults.Controls.Add(Me.lblDataCount, 5, 0)
        Me.pnlResults.Controls.Add(Me.Label6, 4, 0)
        Me.pnlResults.Controls.Add(Me.Label5, 2, 0)
        Me.pnlResults.Controls.Add(Me.lblParmCount, 3, 0)
        Me.pnlResults.Controls.Add(Me.Label4, 0, 0)
        Me.pnlResults.Controls.Add(Me.Label3, 0, 1)
        Me.pnlResults.Controls.Add(Me.lblStationCount, 1, 0)
        Me.pnlResults.Location = New System.Drawing.Point(2, 55)
        Me.pnlResults.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlResults.RowCount = 2
        Me.pnlResults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlResults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlResults.Size = New System.Drawing.Size(579, 38)
        Me.pnlResults.TabIndex = 1
        Me.pnlResults.Visible = False
        '
        'lblDataCount
        '
        Me.lblDataCount.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataCount.AutoSize = True
        Me.lblDataCount.Location = New System.Drawing.Point(513, 4)
        Me.lblDataCount.Margin = New System.Windows.Forms.Padding(2)
        Me.lblDataCount.Name = "lblDataCount"
        Me.lblDataCount.Size = New System.Drawing.Size(19, 15)
        Me.lblDataCount.TabIndex = 5
        Me.lblDataCount.Text = "    "
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(304, 4)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(155, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Max Observations Available:"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(130, 4)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 15)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Selected Parameter Types:"
        '
        'lblParmCount
        '
        Me.lblParmCount.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblParmCount.AutoSize = True
        Me.lblParmCount.Location = New System.Drawing.Point(278, 4)
        Me.lblParmCount.Margin = New System.Windows.Forms.Padding(2)
        Me.lblParmCount.Name = "lblParmCount"
        Me.lblParmCount.Size = New System.Drawing.Size(22, 15)
        Me.lblParmCount.TabIndex = 3
        Me.lblParmCount.Text = "     "
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 4)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Selected Stations:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.pnlResults.SetColumnSpan(Me.Label3, 6)
        Me.Label3.Location = New System.Drawing.Point(4, 21)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(528, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Click ""Download"" button to download and import all data into active Working table" &
    " or save in a file"
        '
        'lblStationCount
        '
        Me.lblStationCount.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblStationCount.AutoSize = True
        Me.lblStationCount.Location = New System.Drawing.Point(107, 4)
        Me.lblStationCount.Margin = New System.Windows.Forms.Padding(2)
        Me.lblStationCount.Name = "lblStationCount"
        Me.lblStationCount.Size = New System.Drawing.Size(19, 15)
        Me.lblStationCount.TabIndex = 1
        Me.lblStationCount.Text = "    "
        '
        'pnlProgress
        '
        Me.pnlProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlProgress.AutoSize = True
        Me.pnlProgress.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlProgress.ColumnCount = 3
        Me.pnlProgress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.pnlProgress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlProgress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlProgress.Controls.Add(Me.lnkCancel, 2, 2)
        Me.pnlProgress.Controls.Add(Me.ProgressBar1, 0, 2)
        Me.pnlProgress.Controls.Add(Me.ProgressBar2, 1, 2)
        Me.pnlProgress.Controls.Add(Me.Label9, 1, 1)
        Me.pnlProgress.Controls.Add(Me.lblProgress, 0, 1)
        Me.pnlProgress.Location = New System.Drawing.Point(2, 97)
        Me.pnlProgress.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.RowCount = 3
        Me.pnlProgress.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlProgress.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlProgress.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlProgress.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.pnlProgress.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.pnlProgress.Size = New System.Drawing.Size(579, 36)
        Me.pnlProgress.TabIndex = 2
        Me.pnlProgress.Visible = False
        '
        'lnkCancel
        '
        Me.lnkCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkCancel.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkCancel, "Click this to cancel an ongoing operation.")
        Me.lnkCancel.Location = New System.Drawing.Point(534, 18)
        Me.lnkCancel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkCancel.Name = "lnkCancel"
        Me.HelpProvider1.SetShowHelp(Me.lnkCancel, True)
        Me.lnkCancel.Size = New System.Drawing.Size(43, 15)
        Me.lnkCancel.TabIndex = 4
        Me.lnkCancel.TabStop = True
        Me.lnkCancel.Text = "Cancel"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(2, 17)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.ProgressBar1.MarqueeAnimationSpeed = 50
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(395, 17)
        Me.ProgressBar1.TabIndex = 2
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar2.Location = New System.Drawing.Point(401, 17)
        Me.ProgressBar2.Margin = New System.Windows.Forms.Padding(2)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(129, 17)
        Me.ProgressBar2.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar2.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(401, 0)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(129, 15)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Please stand by..."
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(2, 0)
        Me.lblProgress.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(395, 15)
        Me.lblProgress.TabIndex = 0
        Me.lblProgress.Text = "Initializing..."
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnJournal.AutoSize = True
        Me.btnJournal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(663, 490)
        Me.btnJournal.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(26, 26)
        Me.btnJournal.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'SplitMain
        '
        Me.SplitMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.SplitMain, 5)
        Me.SplitMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitMain.Location = New System.Drawing.Point(2, 2)
        Me.SplitMain.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitMain.Name = "SplitMain"
        '
        'SplitMain.Panel1
        '
        Me.SplitMain.Panel1.Controls.Add(Me.TableLayoutZoom)
        Me.SplitMain.Panel1.Controls.Add(Me.Map)
        '
        'SplitMain.Panel2
        '
        Me.SplitMain.Panel2.Controls.Add(Me.tabSelect)
        Me.SplitMain.Size = New System.Drawing.Size(838, 430)
        Me.SplitMain.SplitterDistance = 592
        Me.SplitMain.SplitterWidth = 6
        Me.SplitMain.TabIndex = 0
        '
        'TableLayoutZoom
        '
        Me.TableLayoutZoom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutZoom.ColumnCount = 3
        Me.TableLayoutZoom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutZoom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutZoom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutZoom.Controls.Add(Me.picPanLt, 0, 1)
        Me.TableLayoutZoom.Controls.Add(Me.picPanUp, 0, 0)
        Me.TableLayoutZoom.Controls.Add(Me.picPanDn, 0, 2)
        Me.TableLayoutZoom.Controls.Add(Me.trkZoom, 0, 3)
        Me.TableLayoutZoom.Controls.Add(Me.picPanRt, 2, 1)
        Me.TableLayoutZoom.Controls.Add(Me.PictureBox1, 1, 1)
        Me.TableLayoutZoom.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutZoom.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutZoom.Name = "TableLayoutZoom"
        Me.TableLayoutZoom.RowCount = 4
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutZoom.Size = New System.Drawing.Size(57, 174)
        Me.TableLayoutZoom.TabIndex = 1
        '
        'picPanLt
        '
        Me.picPanLt.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.picPanLt, "Click on this button to pan to the adjacent area")
        Me.picPanLt.Image = My.Resources.Resources.ArrowLt
        Me.picPanLt.Location = New System.Drawing.Point(2, 22)
        Me.picPanLt.Margin = New System.Windows.Forms.Padding(2)
        Me.picPanLt.Name = "picPanLt"
        Me.HelpProvider1.SetShowHelp(Me.picPanLt, True)
        Me.picPanLt.Size = New System.Drawing.Size(15, 16)
        Me.picPanLt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPanLt.TabIndex = 0
        Me.picPanLt.TabStop = False
        '
        'picPanUp
        '
        Me.picPanUp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutZoom.SetColumnSpan(Me.picPanUp, 3)
        Me.HelpProvider1.SetHelpString(Me.picPanUp, "Click on this button to pan to the adjacent area")
        Me.picPanUp.Image = My.Resources.Resources.ArrowUp
        Me.picPanUp.Location = New System.Drawing.Point(20, 2)
        Me.picPanUp.Margin = New System.Windows.Forms.Padding(2)
        Me.picPanUp.Name = "picPanUp"
        Me.HelpProvider1.SetShowHelp(Me.picPanUp, True)
        Me.picPanUp.Size = New System.Drawing.Size(16, 16)
        Me.picPanUp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPanUp.TabIndex = 0
        Me.picPanUp.TabStop = False
        '
        'picPanDn
        '
        Me.picPanDn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutZoom.SetColumnSpan(Me.picPanDn, 3)
        Me.HelpProvider1.SetHelpString(Me.picPanDn, "Click on this button to pan to the adjacent area")
        Me.picPanDn.Image = My.Resources.Resources.ArrowDn
        Me.picPanDn.Location = New System.Drawing.Point(20, 42)
        Me.picPanDn.Margin = New System.Windows.Forms.Padding(2)
        Me.picPanDn.Name = "picPanDn"
        Me.HelpProvider1.SetShowHelp(Me.picPanDn, True)
        Me.picPanDn.Size = New System.Drawing.Size(16, 16)
        Me.picPanDn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPanDn.TabIndex = 0
        Me.picPanDn.TabStop = False
        '
        'trkZoom
        '
        Me.trkZoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.trkZoom.AutoSize = False
        Me.TableLayoutZoom.SetColumnSpan(Me.trkZoom, 3)
        Me.HelpProvider1.SetHelpString(Me.trkZoom, "Use this slider to zoom in and out of the map")
        Me.trkZoom.LargeChange = 1
        Me.trkZoom.Location = New System.Drawing.Point(11, 62)
        Me.trkZoom.Margin = New System.Windows.Forms.Padding(2)
        Me.trkZoom.Name = "trkZoom"
        Me.trkZoom.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.HelpProvider1.SetShowHelp(Me.trkZoom, True)
        Me.trkZoom.Size = New System.Drawing.Size(35, 110)
        Me.trkZoom.TabIndex = 0
        Me.trkZoom.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'picPanRt
        '
        Me.picPanRt.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.picPanRt, "Click on this button to pan to the adjacent area")
        Me.picPanRt.Image = My.Resources.Resources.ArrowRt
        Me.picPanRt.Location = New System.Drawing.Point(40, 22)
        Me.picPanRt.Margin = New System.Windows.Forms.Padding(2)
        Me.picPanRt.Name = "picPanRt"
        Me.HelpProvider1.SetShowHelp(Me.picPanRt, True)
        Me.picPanRt.Size = New System.Drawing.Size(15, 16)
        Me.picPanRt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPanRt.TabIndex = 0
        Me.picPanRt.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Image = My.Resources.Resources.ZoomPan1
        Me.PictureBox1.Location = New System.Drawing.Point(21, 22)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Map
        '
        Me.Map.Bearing = 0!
        Me.Map.CanDragMap = True
        Me.Map.ContextMenuStrip = Me.mnuMap
        Me.Map.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Map.EmptyTileColor = System.Drawing.Color.Navy
        Me.Map.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.Map.GrayScaleMode = False
        Me.Map.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        Me.HelpProvider1.SetHelpString(Me.Map, resources.GetString("Map.HelpString"))
        Me.Map.LevelsKeepInMemory = 5
        Me.Map.Location = New System.Drawing.Point(0, 0)
        Me.Map.Margin = New System.Windows.Forms.Padding(2)
        Me.Map.MarkersEnabled = True
        Me.Map.MaxZoom = 17
        Me.Map.MinZoom = 2
        Me.Map.MouseWheelZoomEnabled = True
        Me.Map.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionWithoutCenter
        Me.Map.Name = "Map"
        Me.Map.NegativeMode = False
        Me.Map.PolygonsEnabled = True
        Me.Map.RetryLoadTile = 0
        Me.Map.RoutesEnabled = True
        Me.Map.ScaleMode = GMap.NET.WindowsForms.ScaleModes.[Integer]
        Me.Map.SelectedAreaFillColor = System.Drawing.Color.LightGray
        Me.HelpProvider1.SetShowHelp(Me.Map, True)
        Me.Map.ShowTileGridLines = False
        Me.Map.Size = New System.Drawing.Size(592, 430)
        Me.Map.TabIndex = 0
        Me.Map.Zoom = 5.0R
        '
        'mnuMap
        '
        Me.mnuMap.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuMap.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMapSelectAll, Me.mnuMapSelectNone, Me.ToolStripSeparator1, Me.mnuMapZoom, Me.mnuMapFind})
        Me.mnuMap.Name = "mnuMap"
        Me.mnuMap.Size = New System.Drawing.Size(204, 98)
        '
        'mnuMapSelectAll
        '
        Me.mnuMapSelectAll.Name = "mnuMapSelectAll"
        Me.mnuMapSelectAll.Size = New System.Drawing.Size(203, 22)
        Me.mnuMapSelectAll.Text = "Select &All Stations"
        '
        'mnuMapSelectNone
        '
        Me.mnuMapSelectNone.Name = "mnuMapSelectNone"
        Me.mnuMapSelectNone.Size = New System.Drawing.Size(203, 22)
        Me.mnuMapSelectNone.Text = "Select &No Stations"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(200, 6)
        '
        'mnuMapZoom
        '
        Me.mnuMapZoom.Name = "mnuMapZoom"
        Me.mnuMapZoom.Size = New System.Drawing.Size(203, 22)
        Me.mnuMapZoom.Text = "&Zoom to Area of Interest"
        '
        'mnuMapFind
        '
        Me.mnuMapFind.Name = "mnuMapFind"
        Me.mnuMapFind.Size = New System.Drawing.Size(203, 22)
        Me.mnuMapFind.Text = "&Find Location..."
        '
        'tabSelect
        '
        Me.tabSelect.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.tabSelect.Controls.Add(Me.TabPageSetup)
        Me.tabSelect.Controls.Add(Me.TabPageNetworks)
        Me.tabSelect.Controls.Add(Me.TabPageWRDB)
        Me.tabSelect.Controls.Add(Me.TabPageStations)
        Me.tabSelect.Controls.Add(Me.TabPageParameters)
        Me.tabSelect.Controls.Add(Me.TabPageSeries)
        Me.tabSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSelect.HotTrack = True
        Me.tabSelect.Location = New System.Drawing.Point(0, 0)
        Me.tabSelect.Margin = New System.Windows.Forms.Padding(2)
        Me.tabSelect.Multiline = True
        Me.tabSelect.Name = "tabSelect"
        Me.tabSelect.SelectedIndex = 0
        Me.tabSelect.Size = New System.Drawing.Size(240, 430)
        Me.tabSelect.TabIndex = 0
        '
        'TabPageSetup
        '
        Me.TabPageSetup.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPageSetup.Location = New System.Drawing.Point(4, 4)
        Me.TabPageSetup.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageSetup.Name = "TabPageSetup"
        Me.TabPageSetup.Size = New System.Drawing.Size(209, 422)
        Me.TabPageSetup.TabIndex = 0
        Me.TabPageSetup.Text = "Setup"
        Me.TabPageSetup.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.SplitContainer2, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel9, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label15, 0, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.cboMapType, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.chkTooltips, 0, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel3, 0, 7)
        Me.TableLayoutPanel6.Controls.Add(Me.btnSetAOI, 0, 8)
        Me.TableLayoutPanel6.Controls.Add(Me.lblSetAOI, 0, 9)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 10
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(209, 422)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(2, 27)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.lstDataSource)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.Info
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblDataSource)
        Me.SplitContainer2.Size = New System.Drawing.Size(205, 111)
        Me.SplitContainer2.SplitterDistance = 83
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 1
        '
        'lstDataSource
        '
        Me.lstDataSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDataSource.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstDataSource, "The list of available data sources is shown here. When you select one, a descripti" &
        "on is briefly shown in the information area at the bottom of the screen.")
        Me.lstDataSource.IntegralHeight = False
        Me.lstDataSource.ItemHeight = 15
        Me.lstDataSource.Location = New System.Drawing.Point(0, 0)
        Me.lstDataSource.Margin = New System.Windows.Forms.Padding(2)
        Me.lstDataSource.Name = "lstDataSource"
        Me.HelpProvider1.SetShowHelp(Me.lstDataSource, True)
        Me.lstDataSource.Size = New System.Drawing.Size(205, 83)
        Me.lstDataSource.TabIndex = 0
        '
        'lblDataSource
        '
        Me.lblDataSource.BackColor = System.Drawing.SystemColors.Info
        Me.lblDataSource.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDataSource.Location = New System.Drawing.Point(0, 0)
        Me.lblDataSource.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDataSource.Name = "lblDataSource"
        Me.lblDataSource.Size = New System.Drawing.Size(205, 25)
        Me.lblDataSource.TabIndex = 0
        Me.lblDataSource.Text = "lblDataSource"
        Me.ToolTip1.SetToolTip(Me.lblDataSource, "Click to display web site.")
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label16.Location = New System.Drawing.Point(60, 0)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(5)
        Me.Label16.Size = New System.Drawing.Size(88, 25)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Data Source:"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label8.Location = New System.Drawing.Point(62, 140)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(5)
        Me.Label8.Size = New System.Drawing.Size(85, 25)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Date Range:"
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.AutoSize = True
        Me.TableLayoutPanel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.dtEnd, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.dtStart, 1, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(2, 167)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 2
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(205, 54)
        Me.TableLayoutPanel9.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 33)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "&End Date:"
        '
        'dtEnd
        '
        Me.dtEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpString(Me.dtEnd, "This is the ending date for the desired date range.")
        Me.dtEnd.Location = New System.Drawing.Point(67, 29)
        Me.dtEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.dtEnd.Name = "dtEnd"
        Me.HelpProvider1.SetShowHelp(Me.dtEnd, True)
        Me.dtEnd.Size = New System.Drawing.Size(136, 23)
        Me.dtEnd.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Start &Date:"
        '
        'dtStart
        '
        Me.dtStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpString(Me.dtStart, "This is the beginning date for the desired date range.")
        Me.dtStart.Location = New System.Drawing.Point(67, 2)
        Me.dtStart.Margin = New System.Windows.Forms.Padding(2)
        Me.dtStart.Name = "dtStart"
        Me.HelpProvider1.SetShowHelp(Me.dtStart, True)
        Me.dtStart.Size = New System.Drawing.Size(136, 23)
        Me.dtStart.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label15.Location = New System.Drawing.Point(68, 223)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Padding = New System.Windows.Forms.Padding(5)
        Me.Label15.Size = New System.Drawing.Size(73, 25)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Map Type:"
        '
        'cboMapType
        '
        Me.cboMapType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMapType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMapType, "Select the desired basemap style")
        Me.cboMapType.Location = New System.Drawing.Point(2, 250)
        Me.cboMapType.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMapType.MaxDropDownItems = 16
        Me.cboMapType.Name = "cboMapType"
        Me.HelpProvider1.SetShowHelp(Me.cboMapType, True)
        Me.cboMapType.Size = New System.Drawing.Size(205, 23)
        Me.cboMapType.TabIndex = 5
        '
        'chkTooltips
        '
        Me.chkTooltips.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkTooltips.AutoSize = True
        Me.chkTooltips.Checked = True
        Me.chkTooltips.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HelpProvider1.SetHelpString(Me.chkTooltips, "If checked, when you hover over a station the ID and name will appear as a toolti" &
        "p; however it is more difficult to pan & zoom.")
        Me.chkTooltips.Location = New System.Drawing.Point(22, 277)
        Me.chkTooltips.Margin = New System.Windows.Forms.Padding(2)
        Me.chkTooltips.Name = "chkTooltips"
        Me.HelpProvider1.SetShowHelp(Me.chkTooltips, True)
        Me.chkTooltips.Size = New System.Drawing.Size(164, 19)
        Me.chkTooltips.TabIndex = 6
        Me.chkTooltips.Text = "Show Station &Info Tooltips"
        Me.chkTooltips.UseVisualStyleBackColor = True
        Me.chkTooltips.Visible = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtLatMax, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLatMin, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLonMax, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLonMin, 0, 0)
        Me.HelpProvider1.SetHelpString(Me.TableLayoutPanel3, "This displays the corners of the area of interest.")
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(29, 300)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HelpProvider1.SetShowHelp(Me.TableLayoutPanel3, True)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(150, 44)
        Me.TableLayoutPanel3.TabIndex = 7
        Me.TableLayoutPanel3.Visible = False
        '
        'txtLatMax
        '
        Me.txtLatMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtLatMax.Enabled = False
        Me.txtLatMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.txtLatMax.Location = New System.Drawing.Point(52, 2)
        Me.txtLatMax.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLatMax.Name = "txtLatMax"
        Me.txtLatMax.ReadOnly = True
        Me.txtLatMax.Size = New System.Drawing.Size(45, 18)
        Me.txtLatMax.TabIndex = 0
        Me.txtLatMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLatMin
        '
        Me.txtLatMin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtLatMin.Enabled = False
        Me.txtLatMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.txtLatMin.Location = New System.Drawing.Point(52, 24)
        Me.txtLatMin.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLatMin.Name = "txtLatMin"
        Me.txtLatMin.ReadOnly = True
        Me.txtLatMin.Size = New System.Drawing.Size(45, 18)
        Me.txtLatMin.TabIndex = 3
        Me.txtLatMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLonMax
        '
        Me.txtLonMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtLonMax.Enabled = False
        Me.txtLonMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.txtLonMax.Location = New System.Drawing.Point(102, 13)
        Me.txtLonMax.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLonMax.Name = "txtLonMax"
        Me.txtLonMax.ReadOnly = True
        Me.TableLayoutPanel3.SetRowSpan(Me.txtLonMax, 2)
        Me.txtLonMax.Size = New System.Drawing.Size(46, 18)
        Me.txtLonMax.TabIndex = 2
        Me.txtLonMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLonMin
        '
        Me.txtLonMin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtLonMin.Enabled = False
        Me.txtLonMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.txtLonMin.Location = New System.Drawing.Point(2, 13)
        Me.txtLonMin.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLonMin.Name = "txtLonMin"
        Me.txtLonMin.ReadOnly = True
        Me.TableLayoutPanel3.SetRowSpan(Me.txtLonMin, 2)
        Me.txtLonMin.Size = New System.Drawing.Size(45, 18)
        Me.txtLonMin.TabIndex = 1
        Me.txtLonMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSetAOI
        '
        Me.btnSetAOI.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetAOI.AutoSize = True
        Me.btnSetAOI.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSetAOI, "You must select an Area of Interest before stations can appear on the map. Click " &
        "this button and then move your mouse to the map and left-click to drag a rectang" &
        "ular area which will define your AOI.")
        Me.btnSetAOI.Location = New System.Drawing.Point(2, 348)
        Me.btnSetAOI.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetAOI.Name = "btnSetAOI"
        Me.HelpProvider1.SetShowHelp(Me.btnSetAOI, True)
        Me.btnSetAOI.Size = New System.Drawing.Size(205, 25)
        Me.btnSetAOI.TabIndex = 8
        Me.btnSetAOI.Text = "Set &Area of Interest..."
        Me.btnSetAOI.UseVisualStyleBackColor = True
        '
        'lblSetAOI
        '
        Me.lblSetAOI.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSetAOI.AutoEllipsis = True
        Me.lblSetAOI.AutoSize = True
        Me.lblSetAOI.BackColor = System.Drawing.SystemColors.Info
        Me.lblSetAOI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetAOI.ForeColor = System.Drawing.Color.Red
        Me.lblSetAOI.Location = New System.Drawing.Point(2, 375)
        Me.lblSetAOI.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSetAOI.Name = "lblSetAOI"
        Me.lblSetAOI.Size = New System.Drawing.Size(205, 47)
        Me.lblSetAOI.TabIndex = 9
        Me.lblSetAOI.Text = "Left-click map and drag window to define area of interest (click here to cancel).." &
    "."
        Me.lblSetAOI.Visible = False
        '
        'TabPageNetworks
        '
        Me.TabPageNetworks.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPageNetworks.Location = New System.Drawing.Point(4, 4)
        Me.TabPageNetworks.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageNetworks.Name = "TabPageNetworks"
        Me.TabPageNetworks.Size = New System.Drawing.Size(209, 422)
        Me.TabPageNetworks.TabIndex = 1
        Me.TabPageNetworks.Text = "Networks"
        Me.TabPageNetworks.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.lvNetworks, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lvNetworkInfo, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.Label13, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblNumNetworks, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(209, 422)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lvNetworks
        '
        Me.lvNetworks.CheckBoxes = True
        Me.lvNetworks.CheckOnClick = True
        Me.lvNetworks.ContextMenuStrip = Me.mnuSelect
        Me.lvNetworks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvNetworks.FullRowSelect = True
        Me.lvNetworks.GridLines = True
        Me.lvNetworks.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.HelpProvider1.SetHelpString(Me.lvNetworks, "When the CUAHSI data source is selected, you can refine your search to include on" &
        "ly selected data networks here.")
        Me.lvNetworks.HideSelectedRow = True
        Me.lvNetworks.Location = New System.Drawing.Point(2, 2)
        Me.lvNetworks.Margin = New System.Windows.Forms.Padding(2)
        Me.lvNetworks.MultiSelect = False
        Me.lvNetworks.Name = "lvNetworks"
        Me.HelpProvider1.SetShowHelp(Me.lvNetworks, True)
        Me.lvNetworks.Size = New System.Drawing.Size(205, 183)
        Me.lvNetworks.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvNetworks.TabIndex = 0
        Me.lvNetworks.UseCompatibleStateImageBehavior = False
        Me.lvNetworks.View = System.Windows.Forms.View.Details
        '
        'mnuSelect
        '
        Me.mnuSelect.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectOne, Me.mnuSelectAll, Me.mnuSelectNone})
        Me.mnuSelect.Name = "mnuList"
        Me.mnuSelect.Size = New System.Drawing.Size(138, 70)
        '
        'mnuSelectOne
        '
        Me.mnuSelectOne.Name = "mnuSelectOne"
        Me.mnuSelectOne.Size = New System.Drawing.Size(137, 22)
        Me.mnuSelectOne.Text = "Select &One"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(137, 22)
        Me.mnuSelectAll.Text = "Select &All"
        '
        'mnuSelectNone
        '
        Me.mnuSelectNone.Name = "mnuSelectNone"
        Me.mnuSelectNone.Size = New System.Drawing.Size(137, 22)
        Me.mnuSelectNone.Text = "Select &None"
        '
        'lvNetworkInfo
        '
        Me.lvNetworkInfo.CheckBoxes = True
        Me.lvNetworkInfo.CheckOnClick = False
        Me.lvNetworkInfo.ContextMenuStrip = Me.mnuSelect
        Me.lvNetworkInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvNetworkInfo.FullRowSelect = True
        Me.lvNetworkInfo.GridLines = True
        Me.lvNetworkInfo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.HelpProvider1.SetHelpString(Me.lvNetworkInfo, "This is all information associated with the networks selected above.")
        Me.lvNetworkInfo.HideSelectedRow = False
        Me.lvNetworkInfo.Location = New System.Drawing.Point(2, 239)
        Me.lvNetworkInfo.Margin = New System.Windows.Forms.Padding(2)
        Me.lvNetworkInfo.MultiSelect = False
        Me.lvNetworkInfo.Name = "lvNetworkInfo"
        Me.HelpProvider1.SetShowHelp(Me.lvNetworkInfo, True)
        Me.lvNetworkInfo.Size = New System.Drawing.Size(205, 181)
        Me.lvNetworkInfo.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvNetworkInfo.TabIndex = 3
        Me.lvNetworkInfo.UseCompatibleStateImageBehavior = False
        Me.lvNetworkInfo.View = System.Windows.Forms.View.Details
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label13.Location = New System.Drawing.Point(16, 212)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Padding = New System.Windows.Forms.Padding(5)
        Me.Label13.Size = New System.Drawing.Size(177, 25)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Details on Selected Network"
        '
        'lblNumNetworks
        '
        Me.lblNumNetworks.AutoSize = True
        Me.lblNumNetworks.Location = New System.Drawing.Point(2, 187)
        Me.lblNumNetworks.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNumNetworks.Name = "lblNumNetworks"
        Me.lblNumNetworks.Padding = New System.Windows.Forms.Padding(5)
        Me.lblNumNetworks.Size = New System.Drawing.Size(131, 25)
        Me.lblNumNetworks.TabIndex = 1
        Me.lblNumNetworks.Text = "Number of Networks:"
        '
        'TabPageWRDB
        '
        Me.TabPageWRDB.Controls.Add(Me.TableLayoutPanel10)
        Me.TabPageWRDB.Location = New System.Drawing.Point(4, 4)
        Me.TabPageWRDB.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageWRDB.Name = "TabPageWRDB"
        Me.TabPageWRDB.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPageWRDB.Size = New System.Drawing.Size(209, 422)
        Me.TabPageWRDB.TabIndex = 2
        Me.TabPageWRDB.Text = "Projects && Tables"
        Me.TabPageWRDB.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.lstWRDBTables, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.lstWRDBProjects, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(205, 418)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'lstWRDBTables
        '
        Me.lstWRDBTables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstWRDBTables.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstWRDBTables, "These data tables are found in the selected WRDB project. Select which table you " &
        "want to download data from.")
        Me.lstWRDBTables.ItemHeight = 15
        Me.lstWRDBTables.Location = New System.Drawing.Point(104, 2)
        Me.lstWRDBTables.Margin = New System.Windows.Forms.Padding(2)
        Me.lstWRDBTables.Name = "lstWRDBTables"
        Me.HelpProvider1.SetShowHelp(Me.lstWRDBTables, True)
        Me.lstWRDBTables.Size = New System.Drawing.Size(99, 414)
        Me.lstWRDBTables.Sorted = True
        Me.lstWRDBTables.TabIndex = 1
        '
        'lstWRDBProjects
        '
        Me.lstWRDBProjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstWRDBProjects.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstWRDBProjects, "This is a list of WRDB projects available to you. Select the desired project then" &
        " the table.")
        Me.lstWRDBProjects.ItemHeight = 15
        Me.lstWRDBProjects.Location = New System.Drawing.Point(2, 2)
        Me.lstWRDBProjects.Margin = New System.Windows.Forms.Padding(2)
        Me.lstWRDBProjects.Name = "lstWRDBProjects"
        Me.HelpProvider1.SetShowHelp(Me.lstWRDBProjects, True)
        Me.lstWRDBProjects.Size = New System.Drawing.Size(98, 414)
        Me.lstWRDBProjects.Sorted = True
        Me.lstWRDBProjects.TabIndex = 0
        '
        'TabPageStations
        '
        Me.TabPageStations.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPageStations.Location = New System.Drawing.Point(4, 4)
        Me.TabPageStations.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageStations.Name = "TabPageStations"
        Me.TabPageStations.Size = New System.Drawing.Size(209, 422)
        Me.TabPageStations.TabIndex = 3
        Me.TabPageStations.Text = "Stations"
        Me.TabPageStations.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.tblFilterStaName, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lvStations, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblNumStations, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(209, 422)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'tblFilterStaName
        '
        Me.tblFilterStaName.AutoSize = True
        Me.tblFilterStaName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblFilterStaName.ColumnCount = 5
        Me.tblFilterStaName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilterStaName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblFilterStaName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilterStaName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilterStaName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilterStaName.Controls.Add(Me.chkFilterStaName, 3, 0)
        Me.tblFilterStaName.Controls.Add(Me.txtFilterStaName, 1, 0)
        Me.tblFilterStaName.Controls.Add(Me.Label12, 0, 0)
        Me.tblFilterStaName.Controls.Add(Me.btnFilterStaName, 4, 0)
        Me.tblFilterStaName.Controls.Add(Me.btnFilterStaNameClear, 2, 0)
        Me.tblFilterStaName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblFilterStaName.Location = New System.Drawing.Point(2, 364)
        Me.tblFilterStaName.Margin = New System.Windows.Forms.Padding(2)
        Me.tblFilterStaName.Name = "tblFilterStaName"
        Me.tblFilterStaName.RowCount = 1
        Me.tblFilterStaName.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFilterStaName.Size = New System.Drawing.Size(205, 29)
        Me.tblFilterStaName.TabIndex = 1
        '
        'chkFilterStaName
        '
        Me.chkFilterStaName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterStaName.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkFilterStaName, "If Checked, will keep currently checked items and add them to the filtered list")
        Me.chkFilterStaName.Location = New System.Drawing.Point(105, 5)
        Me.chkFilterStaName.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.chkFilterStaName.Name = "chkFilterStaName"
        Me.HelpProvider1.SetShowHelp(Me.chkFilterStaName, True)
        Me.chkFilterStaName.Size = New System.Drawing.Size(48, 19)
        Me.chkFilterStaName.TabIndex = 3
        Me.chkFilterStaName.Text = "Add"
        Me.chkFilterStaName.UseVisualStyleBackColor = True
        '
        'txtFilterStaName
        '
        Me.txtFilterStaName.AcceptsReturn = True
        Me.txtFilterStaName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtFilterStaName, resources.GetString("txtFilterStaName.HelpString"))
        Me.txtFilterStaName.Location = New System.Drawing.Point(42, 3)
        Me.txtFilterStaName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFilterStaName.Name = "txtFilterStaName"
        Me.HelpProvider1.SetShowHelp(Me.txtFilterStaName, True)
        Me.txtFilterStaName.Size = New System.Drawing.Size(32, 23)
        Me.txtFilterStaName.TabIndex = 1
        Me.txtFilterStaName.WordWrap = False
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(2, 7)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 15)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "&Filter:"
        '
        'btnFilterStaName
        '
        Me.btnFilterStaName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnFilterStaName.AutoSize = True
        Me.btnFilterStaName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnFilterStaName, resources.GetString("btnFilterStaName.HelpString"))
        Me.btnFilterStaName.Location = New System.Drawing.Point(155, 2)
        Me.btnFilterStaName.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFilterStaName.Name = "btnFilterStaName"
        Me.HelpProvider1.SetShowHelp(Me.btnFilterStaName, True)
        Me.btnFilterStaName.Size = New System.Drawing.Size(48, 25)
        Me.btnFilterStaName.TabIndex = 4
        Me.btnFilterStaName.Text = "&Apply"
        '
        'btnFilterStaNameClear
        '
        Me.btnFilterStaNameClear.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnFilterStaNameClear.AutoSize = True
        Me.btnFilterStaNameClear.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFilterStaNameClear.FlatAppearance.BorderSize = 0
        Me.btnFilterStaNameClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpString(Me.btnFilterStaNameClear, "Clear filter and refresh list (or press ESC key in the filter box)")
        Me.btnFilterStaNameClear.Image = My.Resources.Resources.Close_16x
        Me.btnFilterStaNameClear.Location = New System.Drawing.Point(78, 3)
        Me.btnFilterStaNameClear.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFilterStaNameClear.Name = "btnFilterStaNameClear"
        Me.HelpProvider1.SetShowHelp(Me.btnFilterStaNameClear, True)
        Me.btnFilterStaNameClear.Size = New System.Drawing.Size(22, 22)
        Me.btnFilterStaNameClear.TabIndex = 2
        Me.btnFilterStaNameClear.UseVisualStyleBackColor = True
        '
        'lvStations
        '
        Me.lvStations.CheckBoxes = True
        Me.lvStations.CheckOnClick = True
        Me.lvStations.ContextMenuStrip = Me.mnuSelect
        Me.lvStations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvStations.FullRowSelect = True
        Me.lvStations.GridLines = True
        Me.lvStations.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.HelpProvider1.SetHelpString(Me.lvStations, "Stations in the area of interest provided by the selected data networks are liste" &
        "d here.")
        Me.lvStations.HideSelectedRow = False
        Me.lvStations.Location = New System.Drawing.Point(2, 2)
        Me.lvStations.Margin = New System.Windows.Forms.Padding(2)
        Me.lvStations.MultiSelect = False
        Me.lvStations.Name = "lvStations"
        Me.HelpProvider1.SetShowHelp(Me.lvStations, True)
        Me.lvStations.Size = New System.Drawing.Size(205, 358)
        Me.lvStations.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvStations.TabIndex = 0
        Me.lvStations.UseCompatibleStateImageBehavior = False
        Me.lvStations.View = System.Windows.Forms.View.Details
        '
        'lblNumStations
        '
        Me.lblNumStations.AutoSize = True
        Me.lblNumStations.Location = New System.Drawing.Point(2, 395)
        Me.lblNumStations.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNumStations.Name = "lblNumStations"
        Me.lblNumStations.Padding = New System.Windows.Forms.Padding(6)
        Me.lblNumStations.Size = New System.Drawing.Size(125, 27)
        Me.lblNumStations.TabIndex = 2
        Me.lblNumStations.Text = "Number of Stations:"
        '
        'TabPageParameters
        '
        Me.TabPageParameters.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPageParameters.Location = New System.Drawing.Point(4, 4)
        Me.TabPageParameters.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageParameters.Name = "TabPageParameters"
        Me.TabPageParameters.Size = New System.Drawing.Size(209, 422)
        Me.TabPageParameters.TabIndex = 4
        Me.TabPageParameters.Text = "Parameters"
        Me.TabPageParameters.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.tblParameterGroup, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lvParameters, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.tblFilterParmName, 0, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.lblParameters, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lblNumParms, 0, 4)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 5
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(209, 422)
        Me.TableLayoutPanel7.TabIndex = 0
        '
        'tblParameterGroup
        '
        Me.tblParameterGroup.ColumnCount = 2
        Me.tblParameterGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblParameterGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblParameterGroup.Controls.Add(Me.Label14, 0, 0)
        Me.tblParameterGroup.Controls.Add(Me.cboParmGroup, 1, 0)
        Me.tblParameterGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblParameterGroup.Location = New System.Drawing.Point(2, 2)
        Me.tblParameterGroup.Margin = New System.Windows.Forms.Padding(2)
        Me.tblParameterGroup.Name = "tblParameterGroup"
        Me.tblParameterGroup.RowCount = 1
        Me.tblParameterGroup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblParameterGroup.Size = New System.Drawing.Size(205, 26)
        Me.tblParameterGroup.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(2, 5)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 15)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Parameter &Group:"
        '
        'cboParmGroup
        '
        Me.cboParmGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboParmGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParmGroup.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboParmGroup, "Select parameters by group or pick individual parameters")
        Me.cboParmGroup.Location = New System.Drawing.Point(106, 2)
        Me.cboParmGroup.Margin = New System.Windows.Forms.Padding(2)
        Me.cboParmGroup.Name = "cboParmGroup"
        Me.HelpProvider1.SetShowHelp(Me.cboParmGroup, True)
        Me.cboParmGroup.Size = New System.Drawing.Size(97, 23)
        Me.cboParmGroup.Sorted = True
        Me.cboParmGroup.TabIndex = 1
        '
        'lvParameters
        '
        Me.lvParameters.CheckBoxes = True
        Me.lvParameters.CheckOnClick = True
        Me.lvParameters.ContextMenuStrip = Me.mnuSelect
        Me.lvParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvParameters.FullRowSelect = True
        Me.lvParameters.GridLines = True
        Me.lvParameters.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.HelpProvider1.SetHelpString(Me.lvParameters, "Available parameters are listed for all selected stations.")
        Me.lvParameters.HideSelectedRow = False
        Me.lvParameters.Location = New System.Drawing.Point(2, 102)
        Me.lvParameters.Margin = New System.Windows.Forms.Padding(2)
        Me.lvParameters.MultiSelect = False
        Me.lvParameters.Name = "lvParameters"
        Me.HelpProvider1.SetShowHelp(Me.lvParameters, True)
        Me.lvParameters.Size = New System.Drawing.Size(205, 260)
        Me.lvParameters.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvParameters.TabIndex = 2
        Me.lvParameters.UseCompatibleStateImageBehavior = False
        Me.lvParameters.View = System.Windows.Forms.View.Details
        '
        'tblFilterParmName
        '
        Me.tblFilterParmName.ColumnCount = 5
        Me.tblFilterParmName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilterParmName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblFilterParmName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilterParmName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilterParmName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilterParmName.Controls.Add(Me.btnFilterParmNameClear, 2, 0)
        Me.tblFilterParmName.Controls.Add(Me.btnFilterParmName, 4, 0)
        Me.tblFilterParmName.Controls.Add(Me.txtFilterParmName, 1, 0)
        Me.tblFilterParmName.Controls.Add(Me.lblFilterParmName, 0, 0)
        Me.tblFilterParmName.Controls.Add(Me.chkFilterParmName, 3, 0)
        Me.tblFilterParmName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblFilterParmName.Location = New System.Drawing.Point(2, 366)
        Me.tblFilterParmName.Margin = New System.Windows.Forms.Padding(2)
        Me.tblFilterParmName.Name = "tblFilterParmName"
        Me.tblFilterParmName.RowCount = 1
        Me.tblFilterParmName.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblFilterParmName.Size = New System.Drawing.Size(205, 27)
        Me.tblFilterParmName.TabIndex = 3
        '
        'btnFilterParmNameClear
        '
        Me.btnFilterParmNameClear.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnFilterParmNameClear.AutoSize = True
        Me.btnFilterParmNameClear.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFilterParmNameClear.FlatAppearance.BorderSize = 0
        Me.btnFilterParmNameClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpString(Me.btnFilterParmNameClear, "Clear filter and refresh list (or press ESC key in the filter box)")
        Me.btnFilterParmNameClear.Image = My.Resources.Resources.Close_16x
        Me.btnFilterParmNameClear.Location = New System.Drawing.Point(78, 2)
        Me.btnFilterParmNameClear.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFilterParmNameClear.Name = "btnFilterParmNameClear"
        Me.HelpProvider1.SetShowHelp(Me.btnFilterParmNameClear, True)
        Me.btnFilterParmNameClear.Size = New System.Drawing.Size(22, 22)
        Me.btnFilterParmNameClear.TabIndex = 2
        Me.btnFilterParmNameClear.UseVisualStyleBackColor = True
        '
        'btnFilterParmName
        '
        Me.btnFilterParmName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnFilterParmName.AutoSize = True
        Me.btnFilterParmName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnFilterParmName, resources.GetString("btnFilterParmName.HelpString"))
        Me.btnFilterParmName.Location = New System.Drawing.Point(155, 2)
        Me.btnFilterParmName.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFilterParmName.Name = "btnFilterParmName"
        Me.HelpProvider1.SetShowHelp(Me.btnFilterParmName, True)
        Me.btnFilterParmName.Size = New System.Drawing.Size(48, 23)
        Me.btnFilterParmName.TabIndex = 4
        Me.btnFilterParmName.Text = "&Apply"
        '
        'txtFilterParmName
        '
        Me.txtFilterParmName.AcceptsReturn = True
        Me.txtFilterParmName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtFilterParmName, resources.GetString("txtFilterParmName.HelpString"))
        Me.txtFilterParmName.Location = New System.Drawing.Point(42, 2)
        Me.txtFilterParmName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFilterParmName.Name = "txtFilterParmName"
        Me.HelpProvider1.SetShowHelp(Me.txtFilterParmName, True)
        Me.txtFilterParmName.Size = New System.Drawing.Size(32, 23)
        Me.txtFilterParmName.TabIndex = 1
        '
        'lblFilterParmName
        '
        Me.lblFilterParmName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFilterParmName.AutoSize = True
        Me.lblFilterParmName.Location = New System.Drawing.Point(2, 6)
        Me.lblFilterParmName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFilterParmName.Name = "lblFilterParmName"
        Me.lblFilterParmName.Size = New System.Drawing.Size(36, 15)
        Me.lblFilterParmName.TabIndex = 0
        Me.lblFilterParmName.Text = "&Filter:"
        '
        'chkFilterParmName
        '
        Me.chkFilterParmName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterParmName.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkFilterParmName, "If Checked, will keep currently checked items and add them to the filtered list")
        Me.chkFilterParmName.Location = New System.Drawing.Point(105, 4)
        Me.chkFilterParmName.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.chkFilterParmName.Name = "chkFilterParmName"
        Me.HelpProvider1.SetShowHelp(Me.chkFilterParmName, True)
        Me.chkFilterParmName.Size = New System.Drawing.Size(48, 19)
        Me.chkFilterParmName.TabIndex = 3
        Me.chkFilterParmName.Text = "Add"
        Me.chkFilterParmName.UseVisualStyleBackColor = True
        '
        'lblParameters
        '
        Me.lblParameters.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblParameters.AutoSize = True
        Me.lblParameters.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblParameters.Location = New System.Drawing.Point(6, 30)
        Me.lblParameters.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblParameters.Name = "lblParameters"
        Me.lblParameters.Padding = New System.Windows.Forms.Padding(20)
        Me.lblParameters.Size = New System.Drawing.Size(196, 70)
        Me.lblParameters.TabIndex = 1
        Me.lblParameters.Text = "All parameters in this group will be downloaded..."
        Me.lblParameters.Visible = False
        '
        'lblNumParms
        '
        Me.lblNumParms.AutoSize = True
        Me.lblNumParms.Location = New System.Drawing.Point(2, 395)
        Me.lblNumParms.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNumParms.Name = "lblNumParms"
        Me.lblNumParms.Padding = New System.Windows.Forms.Padding(6)
        Me.lblNumParms.Size = New System.Drawing.Size(142, 27)
        Me.lblNumParms.TabIndex = 4
        Me.lblNumParms.Text = "Number of Parameters:"
        '
        'TabPageSeries
        '
        Me.TabPageSeries.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPageSeries.Location = New System.Drawing.Point(4, 4)
        Me.TabPageSeries.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageSeries.Name = "TabPageSeries"
        Me.TabPageSeries.Size = New System.Drawing.Size(209, 422)
        Me.TabPageSeries.TabIndex = 5
        Me.TabPageSeries.Text = "Series"
        Me.TabPageSeries.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lvSeries, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblNumSeries, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lvSeriesInfo, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 185.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(209, 422)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lvSeries
        '
        Me.lvSeries.CheckBoxes = True
        Me.lvSeries.CheckOnClick = True
        Me.lvSeries.ContextMenuStrip = Me.mnuSelect
        Me.lvSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSeries.FullRowSelect = True
        Me.lvSeries.GridLines = True
        Me.lvSeries.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.HelpProvider1.SetHelpString(Me.lvSeries, "This is a list of the available data series associated with the selected stations " &
        "and parameters. Highlight a series to display additional information below.")
        Me.lvSeries.HideSelectedRow = False
        Me.lvSeries.Location = New System.Drawing.Point(2, 2)
        Me.lvSeries.Margin = New System.Windows.Forms.Padding(2)
        Me.lvSeries.MultiSelect = False
        Me.lvSeries.Name = "lvSeries"
        Me.HelpProvider1.SetShowHelp(Me.lvSeries, True)
        Me.lvSeries.Size = New System.Drawing.Size(205, 188)
        Me.lvSeries.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvSeries.TabIndex = 0
        Me.lvSeries.UseCompatibleStateImageBehavior = False
        Me.lvSeries.View = System.Windows.Forms.View.Details
        '
        'lblNumSeries
        '
        Me.lblNumSeries.AutoSize = True
        Me.lblNumSeries.Location = New System.Drawing.Point(2, 192)
        Me.lblNumSeries.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNumSeries.Name = "lblNumSeries"
        Me.lblNumSeries.Padding = New System.Windows.Forms.Padding(6)
        Me.lblNumSeries.Size = New System.Drawing.Size(122, 27)
        Me.lblNumSeries.TabIndex = 1
        Me.lblNumSeries.Text = "Number of Series: 0"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label7.Location = New System.Drawing.Point(29, 220)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(151, 15)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Details on Selected Series"
        '
        'lvSeriesInfo
        '
        Me.lvSeriesInfo.CheckBoxes = True
        Me.lvSeriesInfo.CheckOnClick = False
        Me.lvSeriesInfo.ContextMenuStrip = Me.mnuSelect
        Me.lvSeriesInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSeriesInfo.FullRowSelect = True
        Me.lvSeriesInfo.GridLines = True
        Me.lvSeriesInfo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.HelpProvider1.SetHelpString(Me.lvSeriesInfo, "This is all information associated with the data series selected above.")
        Me.lvSeriesInfo.HideSelectedRow = False
        Me.lvSeriesInfo.Location = New System.Drawing.Point(2, 239)
        Me.lvSeriesInfo.Margin = New System.Windows.Forms.Padding(2)
        Me.lvSeriesInfo.MultiSelect = False
        Me.lvSeriesInfo.Name = "lvSeriesInfo"
        Me.HelpProvider1.SetShowHelp(Me.lvSeriesInfo, True)
        Me.lvSeriesInfo.Size = New System.Drawing.Size(205, 181)
        Me.lvSeriesInfo.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvSeriesInfo.TabIndex = 3
        Me.lvSeriesInfo.UseCompatibleStateImageBehavior = False
        Me.lvSeriesInfo.View = System.Windows.Forms.View.Details
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.btnOK, resources.GetString("btnOK.HelpString"))
        Me.btnOK.Location = New System.Drawing.Point(693, 489)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnOK, True)
        Me.btnOK.Size = New System.Drawing.Size(75, 29)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "&Download"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(772, 489)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Size = New System.Drawing.Size(68, 29)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "   Close   "
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Click this button to display the help manual.")
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.Location = New System.Drawing.Point(2, 489)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(70, 29)
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(854, 585)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(434, 350)
        Me.Name = "frmDownload"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Download Data"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.pnlResults.ResumeLayout(False)
        Me.pnlResults.PerformLayout()
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlProgress.PerformLayout()
        Me.SplitMain.Panel1.ResumeLayout(False)
        Me.SplitMain.Panel2.ResumeLayout(False)
        CType(Me.SplitMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitMain.ResumeLayout(False)
        Me.TableLayoutZoom.ResumeLayout(False)
        Me.TableLayoutZoom.PerformLayout()
        CType(Me.picPanLt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPanUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPanDn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPanRt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuMap.ResumeLayout(False)
        Me.tabSelect.ResumeLayout(False)
        Me.TabPageSetup.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TabPageNetworks.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.mnuSelect.ResumeLayout(False)
        Me.TabPageWRDB.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TabPageStations.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.tblFilterStaName.ResumeLayout(False)
        Me.tblFilterStaName.PerformLayout()
        Me.TabPageParameters.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.tblParameterGroup.ResumeLayout(False)
        Me.tblParameterGroup.PerformLayout()
        Me.tblFilterParmName.ResumeLayout(False)
        Me.tblFilterParmName.PerformLayout()
        Me.TabPageSeries.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
