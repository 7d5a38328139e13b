Partial Class frmDBExplorer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBExplorer))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lstSchemaCollection = New System.Windows.Forms.ListBox()
        Me.dgSchemaTable = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopySchemaSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopySchemaTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.btnIndices = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cboTableType = New System.Windows.Forms.ComboBox()
        Me.btnCompact = New System.Windows.Forms.Button()
        Me.lstTables = New System.Windows.Forms.ListBox()
        Me.btnDisplayDups = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnArchive = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnDeleteDups = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.btnSchema = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnDeleteRecords = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnCompare = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnCopyFrom = New System.Windows.Forms.Button()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnToggleType = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnRunSQL = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSQL = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnCreateAI = New System.Windows.Forms.Button()
        Me.dgResults = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyFrom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteRecords = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteDups = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayDups = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCompare = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSchema = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCompact = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIndices = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkProgress = New System.Windows.Forms.LinkLabel()
        Me.lnkTimeout = New System.Windows.Forms.LinkLabel()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblDatabaseInfo = New System.Windows.Forms.Label()
        Me.ProgressBarTask = New System.Windows.Forms.ProgressBar()
        Me.tblForm = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.dgSchemaTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.tblForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(825, 563)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(2)
        Me.btnClose.Size = New System.Drawing.Size(68, 29)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "   Close   "
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lstSchemaCollection
        '
        Me.lstSchemaCollection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSchemaCollection.FormattingEnabled = True
        Me.lstSchemaCollection.IntegralHeight = False
        Me.lstSchemaCollection.Location = New System.Drawing.Point(0, 0)
        Me.lstSchemaCollection.Name = "lstSchemaCollection"
        Me.lstSchemaCollection.Size = New System.Drawing.Size(107, 448)
        Me.lstSchemaCollection.Sorted = True
        Me.lstSchemaCollection.TabIndex = 0
        '
        'dgSchemaTable
        '
        Me.dgSchemaTable.AllowUserToAddRows = False
        Me.dgSchemaTable.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ControlDark
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgSchemaTable.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgSchemaTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSchemaTable.ContextMenuStrip = Me.ContextMenuStrip2
        Me.dgSchemaTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgSchemaTable.Location = New System.Drawing.Point(0, 0)
        Me.dgSchemaTable.Name = "dgSchemaTable"
        Me.dgSchemaTable.ReadOnly = True
        Me.dgSchemaTable.RowHeadersVisible = False
        Me.dgSchemaTable.RowHeadersWidth = 51
        Me.dgSchemaTable.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSchemaTable.ShowEditingIcon = False
        Me.dgSchemaTable.Size = New System.Drawing.Size(758, 448)
        Me.dgSchemaTable.TabIndex = 0
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopySchemaSelectAll, Me.mnuCopySchemaTable})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(172, 48)
        '
        'mnuCopySchemaSelectAll
        '
        Me.mnuCopySchemaSelectAll.Name = "mnuCopySchemaSelectAll"
        Me.mnuCopySchemaSelectAll.Size = New System.Drawing.Size(171, 22)
        Me.mnuCopySchemaSelectAll.Text = "&Select All"
        '
        'mnuCopySchemaTable
        '
        Me.mnuCopySchemaTable.Name = "mnuCopySchemaTable"
        Me.mnuCopySchemaTable.Size = New System.Drawing.Size(171, 22)
        Me.mnuCopySchemaTable.Text = "&Copy to Clipboard"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tblForm.SetColumnSpan(Me.TabControl1, 4)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(890, 523)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(12)
        Me.TabPage1.Size = New System.Drawing.Size(882, 495)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Table Utilities"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.btnInfo, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnIndices, 2, 11)
        Me.TableLayoutPanel4.Controls.Add(Me.cboTableType, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnCompact, 1, 11)
        Me.TableLayoutPanel4.Controls.Add(Me.lstTables, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnDisplayDups, 2, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.btnExport, 2, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.btnArchive, 1, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.btnView, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnDeleteDups, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.btnImport, 2, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.btnRename, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnSchema, 1, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.btnSearch, 2, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.btnDeleteRecords, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.btnDelete, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnCompare, 1, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.btnCopy, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.btnCopyFrom, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.btnChange, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.btnToggleType, 1, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnRunSQL, 2, 10)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 12
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(858, 471)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'btnInfo
        '
        Me.btnInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInfo.AutoSize = True
        Me.btnInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnInfo.Enabled = False
        Me.btnInfo.Image = My.Resources.Resources.PropertiesHS
        Me.btnInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInfo.Location = New System.Drawing.Point(720, 18)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Padding = New System.Windows.Forms.Padding(2)
        Me.btnInfo.Size = New System.Drawing.Size(135, 29)
        Me.btnInfo.TabIndex = 4
        Me.btnInfo.Text = "      Table In&formation"
        Me.ToolTip1.SetToolTip(Me.btnInfo, "Display information about selected table")
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'btnIndices
        '
        Me.btnIndices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIndices.AutoSize = True
        Me.btnIndices.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnIndices.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIndices.ImageIndex = 17
        Me.btnIndices.ImageList = Me.ImageList1
        Me.btnIndices.Location = New System.Drawing.Point(720, 439)
        Me.btnIndices.Name = "btnIndices"
        Me.btnIndices.Padding = New System.Windows.Forms.Padding(2)
        Me.btnIndices.Size = New System.Drawing.Size(135, 29)
        Me.btnIndices.TabIndex = 23
        Me.btnIndices.Text = "      Manage I&ndices..."
        Me.ToolTip1.SetToolTip(Me.btnIndices, "Add or remove additional indices on the selected table;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "indices can make queries on stable tables " &
        "much faster," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "but modifications to tables can take longer.")
        Me.btnIndices.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "DeleteTable.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Delete.bmp")
        Me.ImageList1.Images.SetKeyName(2, "DeleteFolder.bmp")
        Me.ImageList1.Images.SetKeyName(3, "CopyFolder.bmp")
        Me.ImageList1.Images.SetKeyName(4, "Copy.bmp")
        Me.ImageList1.Images.SetKeyName(5, "RenameFolder.bmp")
        Me.ImageList1.Images.SetKeyName(6, "ShowGridlines.bmp")
        Me.ImageList1.Images.SetKeyName(7, "ArrangeWindows.bmp")
        Me.ImageList1.Images.SetKeyName(8, "Comment.bmp")
        Me.ImageList1.Images.SetKeyName(9, "DoubleRightArrow.bmp")
        Me.ImageList1.Images.SetKeyName(10, "ImportXML.bmp")
        Me.ImageList1.Images.SetKeyName(11, "Resize.bmp")
        Me.ImageList1.Images.SetKeyName(12, "ArrangeSideBySide.bmp")
        Me.ImageList1.Images.SetKeyName(13, "Play.bmp")
        Me.ImageList1.Images.SetKeyName(14, "CompareVersions.bmp")
        Me.ImageList1.Images.SetKeyName(15, "SychronizeList.bmp")
        Me.ImageList1.Images.SetKeyName(16, "Help.png")
        Me.ImageList1.Images.SetKeyName(17, "List_NumberedHS.png")
        Me.ImageList1.Images.SetKeyName(18, "PageUpHS.png")
        '
        'cboTableType
        '
        Me.cboTableType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTableType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableType.FormattingEnabled = True
        Me.cboTableType.Location = New System.Drawing.Point(3, 21)
        Me.cboTableType.Name = "cboTableType"
        Me.cboTableType.Size = New System.Drawing.Size(575, 23)
        Me.cboTableType.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cboTableType, "Select the type of tables to display below")
        '
        'btnCompact
        '
        Me.btnCompact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCompact.AutoSize = True
        Me.btnCompact.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCompact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCompact.ImageIndex = 11
        Me.btnCompact.ImageList = Me.ImageList1
        Me.btnCompact.Location = New System.Drawing.Point(584, 439)
        Me.btnCompact.Name = "btnCompact"
        Me.btnCompact.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCompact.Size = New System.Drawing.Size(130, 29)
        Me.btnCompact.TabIndex = 22
        Me.btnCompact.Text = "      C&ompact/Repair"
        Me.ToolTip1.SetToolTip(Me.btnCompact, "Compact and/or repair all tables in this project's database")
        Me.btnCompact.UseVisualStyleBackColor = True
        '
        'lstTables
        '
        Me.lstTables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstTables.FormattingEnabled = True
        Me.lstTables.IntegralHeight = False
        Me.lstTables.Location = New System.Drawing.Point(3, 53)
        Me.lstTables.Name = "lstTables"
        Me.TableLayoutPanel4.SetRowSpan(Me.lstTables, 10)
        Me.lstTables.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstTables.Size = New System.Drawing.Size(575, 415)
        Me.lstTables.Sorted = True
        Me.lstTables.TabIndex = 5
        '
        'btnDisplayDups
        '
        Me.btnDisplayDups.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisplayDups.AutoSize = True
        Me.btnDisplayDups.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisplayDups.Enabled = False
        Me.btnDisplayDups.Image = My.Resources.Resources.FullScreenHS
        Me.btnDisplayDups.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDisplayDups.Location = New System.Drawing.Point(720, 158)
        Me.btnDisplayDups.Name = "btnDisplayDups"
        Me.btnDisplayDups.Padding = New System.Windows.Forms.Padding(2)
        Me.btnDisplayDups.Size = New System.Drawing.Size(135, 29)
        Me.btnDisplayDups.TabIndex = 13
        Me.btnDisplayDups.Text = "      Displa&y Duplicates"
        Me.ToolTip1.SetToolTip(Me.btnDisplayDups, "Display duplicate records in this Working or Master Table")
        Me.btnDisplayDups.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.AutoSize = True
        Me.btnExport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExport.Enabled = False
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.ImageIndex = 9
        Me.btnExport.ImageList = Me.ImageList1
        Me.btnExport.Location = New System.Drawing.Point(720, 263)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Padding = New System.Windows.Forms.Padding(2)
        Me.btnExport.Size = New System.Drawing.Size(135, 29)
        Me.btnExport.TabIndex = 19
        Me.btnExport.Text = "      E&xport Data"
        Me.ToolTip1.SetToolTip(Me.btnExport, "Export selected tables to standard tab-delimited text files")
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnArchive
        '
        Me.btnArchive.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnArchive.AutoSize = True
        Me.btnArchive.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnArchive.Enabled = False
        Me.btnArchive.Image = My.Resources.Resources.DataContainer_MoveNextHS
        Me.btnArchive.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnArchive.Location = New System.Drawing.Point(584, 263)
        Me.btnArchive.Name = "btnArchive"
        Me.btnArchive.Padding = New System.Windows.Forms.Padding(2)
        Me.btnArchive.Size = New System.Drawing.Size(130, 29)
        Me.btnArchive.TabIndex = 18
        Me.btnArchive.Text = "      &Archive Data"
        Me.ToolTip1.SetToolTip(Me.btnArchive, "Export selected tables to standard tab-delimited text files and send to archive")
        Me.btnArchive.UseVisualStyleBackColor = True
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnView.AutoSize = True
        Me.btnView.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnView.Enabled = False
        Me.btnView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnView.ImageIndex = 6
        Me.btnView.ImageList = Me.ImageList1
        Me.btnView.Location = New System.Drawing.Point(584, 18)
        Me.btnView.Name = "btnView"
        Me.btnView.Padding = New System.Windows.Forms.Padding(2)
        Me.btnView.Size = New System.Drawing.Size(130, 29)
        Me.btnView.TabIndex = 3
        Me.btnView.Text = "      &View Contents"
        Me.ToolTip1.SetToolTip(Me.btnView, "View contents of selected table")
        Me.btnView.UseVisualStyleBackColor = True
        '
        'btnDeleteDups
        '
        Me.btnDeleteDups.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteDups.AutoSize = True
        Me.btnDeleteDups.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDeleteDups.Enabled = False
        Me.btnDeleteDups.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteDups.ImageIndex = 7
        Me.btnDeleteDups.ImageList = Me.ImageList1
        Me.btnDeleteDups.Location = New System.Drawing.Point(584, 158)
        Me.btnDeleteDups.Name = "btnDeleteDups"
        Me.btnDeleteDups.Padding = New System.Windows.Forms.Padding(2)
        Me.btnDeleteDups.Size = New System.Drawing.Size(130, 29)
        Me.btnDeleteDups.TabIndex = 12
        Me.btnDeleteDups.Text = "      Delete D&uplicates"
        Me.ToolTip1.SetToolTip(Me.btnDeleteDups, "Check for duplicate records in this Working or Master Table and optionally delete" &
        " the duplicates")
        Me.btnDeleteDups.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.AutoSize = True
        Me.btnImport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnImport.Enabled = False
        Me.btnImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImport.ImageIndex = 10
        Me.btnImport.ImageList = Me.ImageList1
        Me.btnImport.Location = New System.Drawing.Point(720, 228)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Padding = New System.Windows.Forms.Padding(2)
        Me.btnImport.Size = New System.Drawing.Size(135, 29)
        Me.btnImport.TabIndex = 17
        Me.btnImport.Text = "      &Import Data"
        Me.ToolTip1.SetToolTip(Me.btnImport, "Import data from standard tab-delimited text file(s) (UTF-8 encoding)")
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnRename
        '
        Me.btnRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRename.AutoSize = True
        Me.btnRename.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRename.Enabled = False
        Me.btnRename.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRename.ImageIndex = 5
        Me.btnRename.ImageList = Me.ImageList1
        Me.btnRename.Location = New System.Drawing.Point(584, 53)
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Padding = New System.Windows.Forms.Padding(2)
        Me.btnRename.Size = New System.Drawing.Size(130, 29)
        Me.btnRename.TabIndex = 6
        Me.btnRename.Text = "      &Rename Table..."
        Me.ToolTip1.SetToolTip(Me.btnRename, "Rename selected table/view")
        Me.btnRename.UseVisualStyleBackColor = True
        '
        'btnSchema
        '
        Me.btnSchema.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSchema.AutoSize = True
        Me.btnSchema.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSchema.Enabled = False
        Me.btnSchema.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSchema.ImageIndex = 18
        Me.btnSchema.ImageList = Me.ImageList1
        Me.btnSchema.Location = New System.Drawing.Point(584, 228)
        Me.btnSchema.Name = "btnSchema"
        Me.btnSchema.Padding = New System.Windows.Forms.Padding(2)
        Me.btnSchema.Size = New System.Drawing.Size(130, 29)
        Me.btnSchema.TabIndex = 16
        Me.btnSchema.Text = "      Chan&ge Schema"
        Me.ToolTip1.SetToolTip(Me.btnSchema, "Change structures of all selected tables to selected schema version")
        Me.btnSchema.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.AutoSize = True
        Me.btnSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSearch.Enabled = False
        Me.btnSearch.Image = My.Resources.Resources.FindHS
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(720, 193)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Padding = New System.Windows.Forms.Padding(2)
        Me.btnSearch.Size = New System.Drawing.Size(135, 29)
        Me.btnSearch.TabIndex = 15
        Me.btnSearch.Text = "      &Search in Tables..."
        Me.ToolTip1.SetToolTip(Me.btnSearch, "Search for selected Station ID and/or PCode in all working tables")
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnDeleteRecords
        '
        Me.btnDeleteRecords.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRecords.AutoSize = True
        Me.btnDeleteRecords.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDeleteRecords.Enabled = False
        Me.btnDeleteRecords.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteRecords.ImageIndex = 0
        Me.btnDeleteRecords.ImageList = Me.ImageList1
        Me.btnDeleteRecords.Location = New System.Drawing.Point(584, 123)
        Me.btnDeleteRecords.Name = "btnDeleteRecords"
        Me.btnDeleteRecords.Padding = New System.Windows.Forms.Padding(2)
        Me.btnDeleteRecords.Size = New System.Drawing.Size(130, 29)
        Me.btnDeleteRecords.TabIndex = 10
        Me.btnDeleteRecords.Text = "      De&lete Records..."
        Me.ToolTip1.SetToolTip(Me.btnDeleteRecords, "Delete selected records in table")
        Me.btnDeleteRecords.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.AutoSize = True
        Me.btnDelete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDelete.Enabled = False
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.ImageIndex = 2
        Me.btnDelete.ImageList = Me.ImageList1
        Me.btnDelete.Location = New System.Drawing.Point(720, 53)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(2)
        Me.btnDelete.Size = New System.Drawing.Size(135, 29)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "      &Delete Tables"
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete selected table(s) or view(s)")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnCompare
        '
        Me.btnCompare.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCompare.AutoSize = True
        Me.btnCompare.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCompare.Enabled = False
        Me.btnCompare.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCompare.ImageIndex = 14
        Me.btnCompare.ImageList = Me.ImageList1
        Me.btnCompare.Location = New System.Drawing.Point(584, 193)
        Me.btnCompare.Name = "btnCompare"
        Me.btnCompare.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCompare.Size = New System.Drawing.Size(130, 29)
        Me.btnCompare.TabIndex = 14
        Me.btnCompare.Text = "      Co&mpare Tables"
        Me.ToolTip1.SetToolTip(Me.btnCompare, "Compare contents of two Working tables")
        Me.btnCompare.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.AutoSize = True
        Me.btnCopy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCopy.Enabled = False
        Me.btnCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopy.ImageIndex = 4
        Me.btnCopy.ImageList = Me.ImageList1
        Me.btnCopy.Location = New System.Drawing.Point(584, 88)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCopy.Size = New System.Drawing.Size(130, 29)
        Me.btnCopy.TabIndex = 8
        Me.btnCopy.Text = "      &Copy Table..."
        Me.ToolTip1.SetToolTip(Me.btnCopy, "Copy selected table to a different-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "named table in the current database")
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnCopyFrom
        '
        Me.btnCopyFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyFrom.AutoSize = True
        Me.btnCopyFrom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCopyFrom.Enabled = False
        Me.btnCopyFrom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopyFrom.ImageIndex = 3
        Me.btnCopyFrom.ImageList = Me.ImageList1
        Me.btnCopyFrom.Location = New System.Drawing.Point(720, 88)
        Me.btnCopyFrom.Name = "btnCopyFrom"
        Me.btnCopyFrom.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCopyFrom.Size = New System.Drawing.Size(135, 29)
        Me.btnCopyFrom.TabIndex = 9
        Me.btnCopyFrom.Text = "      Copy &From..."
        Me.ToolTip1.SetToolTip(Me.btnCopyFrom, "Copy multiple tables from this or another " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "project, renaming them in the process")
        Me.btnCopyFrom.UseVisualStyleBackColor = True
        '
        'btnChange
        '
        Me.btnChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChange.AutoSize = True
        Me.btnChange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnChange.Enabled = False
        Me.btnChange.Image = My.Resources.Resources.SychronizeListHS
        Me.btnChange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChange.Location = New System.Drawing.Point(720, 123)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Padding = New System.Windows.Forms.Padding(2)
        Me.btnChange.Size = New System.Drawing.Size(135, 29)
        Me.btnChange.TabIndex = 11
        Me.btnChange.Text = "      Chan&ge Records..."
        Me.ToolTip1.SetToolTip(Me.btnChange, "Change selected records in table and optionally " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "copy them to create new records")
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'btnToggleType
        '
        Me.btnToggleType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnToggleType.AutoSize = True
        Me.btnToggleType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToggleType.Enabled = False
        Me.btnToggleType.Image = My.Resources.Resources.Edit_UndoHS
        Me.btnToggleType.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnToggleType.Location = New System.Drawing.Point(584, 298)
        Me.btnToggleType.Name = "btnToggleType"
        Me.btnToggleType.Padding = New System.Windows.Forms.Padding(2)
        Me.btnToggleType.Size = New System.Drawing.Size(130, 29)
        Me.btnToggleType.TabIndex = 20
        Me.btnToggleType.Text = "      &Toggle Type"
        Me.ToolTip1.SetToolTip(Me.btnToggleType, "Change table type from/to Master or Working")
        Me.btnToggleType.UseVisualStyleBackColor = True
        Me.btnToggleType.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label4.Location = New System.Drawing.Point(270, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Tables"
        '
        'Label5
        '
        Me.Label5.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label5.Location = New System.Drawing.Point(695, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Actions"
        '
        'btnRunSQL
        '
        Me.btnRunSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRunSQL.AutoSize = True
        Me.btnRunSQL.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnRunSQL, "")
        Me.btnRunSQL.Image = CType(resources.GetObject("btnRunSQL.Image"), System.Drawing.Image)
        Me.btnRunSQL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRunSQL.Location = New System.Drawing.Point(720, 404)
        Me.btnRunSQL.Name = "btnRunSQL"
        Me.btnRunSQL.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnRunSQL, False)
        Me.btnRunSQL.Size = New System.Drawing.Size(135, 29)
        Me.btnRunSQL.TabIndex = 21
        Me.btnRunSQL.Text = "      &Run SQL"
        Me.ToolTip1.SetToolTip(Me.btnRunSQL, "Select SQL file and run it.")
        Me.btnRunSQL.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.SplitContainer2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(882, 495)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "SQL Queries"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.dgResults)
        Me.SplitContainer2.Size = New System.Drawing.Size(876, 489)
        Me.SplitContainer2.SplitterDistance = 214
        Me.SplitContainer2.SplitterWidth = 5
        Me.SplitContainer2.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSQL, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExecute, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSave, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnLoad, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCreateAI, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(876, 214)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(3, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "&SQL String:"
        '
        'txtSQL
        '
        Me.txtSQL.AcceptsReturn = True
        Me.txtSQL.AllowDrop = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSQL, 3)
        Me.txtSQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSQL.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txtSQL.Location = New System.Drawing.Point(3, 38)
        Me.txtSQL.Multiline = True
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSQL.Size = New System.Drawing.Size(870, 115)
        Me.txtSQL.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(3, 191)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(50, 23)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "&Results:"
        '
        'btnExecute
        '
        Me.btnExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExecute.AutoSize = True
        Me.btnExecute.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExecute.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnExecute, "Execute query")
        Me.btnExecute.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExecute.ImageIndex = 13
        Me.btnExecute.ImageList = Me.ImageList1
        Me.btnExecute.Location = New System.Drawing.Point(789, 159)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnExecute, True)
        Me.btnExecute.Size = New System.Drawing.Size(84, 29)
        Me.btnExecute.TabIndex = 5
        Me.btnExecute.Text = "      &Execute"
        Me.btnExecute.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.AutoSize = True
        Me.btnSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnSave, "Save query to file")
        Me.btnSave.Image = My.Resources.Resources.saveHS
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(789, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New System.Drawing.Size(84, 29)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "      &Save...    "
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.AutoSize = True
        Me.btnLoad.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnLoad.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnLoad, "Load query from file")
        Me.btnLoad.Image = My.Resources.Resources.openfolderhs
        Me.btnLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad.Location = New System.Drawing.Point(697, 3)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnLoad, True)
        Me.btnLoad.Size = New System.Drawing.Size(86, 29)
        Me.btnLoad.TabIndex = 0
        Me.btnLoad.Text = "      &Load...    "
        Me.btnLoad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnCreateAI
        '
        Me.btnCreateAI.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCreateAI.AutoSize = True
        Me.btnCreateAI.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCreateAI.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnCreateAI, "Create SQL statement with the AI Assistant")
        Me.btnCreateAI.Image = My.Resources.Resources.ai
        Me.btnCreateAI.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateAI.Location = New System.Drawing.Point(3, 159)
        Me.btnCreateAI.Name = "btnCreateAI"
        Me.btnCreateAI.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnCreateAI, True)
        Me.btnCreateAI.Size = New System.Drawing.Size(113, 29)
        Me.btnCreateAI.TabIndex = 4
        Me.btnCreateAI.Text = "      &Create with AI"
        Me.btnCreateAI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateAI.UseVisualStyleBackColor = True
        '
        'dgResults
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgResults.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgResults.Location = New System.Drawing.Point(0, 0)
        Me.dgResults.Name = "dgResults"
        Me.dgResults.RowHeadersWidth = 51
        Me.dgResults.Size = New System.Drawing.Size(876, 270)
        Me.dgResults.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(882, 495)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Provider Info"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btnFilter, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.SplitContainer1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRefresh, 2, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(876, 489)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilter.AutoSize = True
        Me.btnFilter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFilter.BackColor = System.Drawing.Color.Transparent
        Me.btnFilter.Image = My.Resources.Resources.Filter2HS
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFilter.Location = New System.Drawing.Point(706, 457)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Padding = New System.Windows.Forms.Padding(2)
        Me.btnFilter.Size = New System.Drawing.Size(74, 29)
        Me.btnFilter.TabIndex = 2
        Me.btnFilter.Text = "      &Filter..."
        Me.btnFilter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(3, 454)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(697, 35)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "This displays low-level database provider information concerning the properties ex" &
    "posed to WRDB by the provider as well as additional information about table indi" &
    "ces, constraints, etc."
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.SplitContainer1, 3)
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstSchemaCollection)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgSchemaTable)
        Me.SplitContainer1.Size = New System.Drawing.Size(870, 448)
        Me.SplitContainer1.SplitterDistance = 107
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 0
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.AutoSize = True
        Me.btnRefresh.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.Image = My.Resources.Resources.RefreshDocViewHS
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(786, 457)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(2)
        Me.btnRefresh.Size = New System.Drawing.Size(87, 29)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "      &Refresh..."
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView, Me.mnuInfo, Me.mnuRename, Me.mnuDelete, Me.mnuCopy, Me.mnuCopyFrom, Me.mnuDeleteRecords, Me.mnuChange, Me.mnuDeleteDups, Me.mnuDisplayDups, Me.mnuCompare, Me.mnuSearch, Me.mnuSchema, Me.ToolStripSeparator1, Me.mnuImport, Me.mnuExport, Me.mnuArchive, Me.ToolStripMenuItem1, Me.mnuCompact, Me.mnuIndices})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(171, 412)
        '
        'mnuView
        '
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(170, 22)
        Me.mnuView.Text = "&View Contents"
        '
        'mnuInfo
        '
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(170, 22)
        Me.mnuInfo.Text = "Table In&formation"
        '
        'mnuRename
        '
        Me.mnuRename.Name = "mnuRename"
        Me.mnuRename.Size = New System.Drawing.Size(170, 22)
        Me.mnuRename.Text = "&Rename Table..."
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(170, 22)
        Me.mnuDelete.Text = "&Delete Tables"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(170, 22)
        Me.mnuCopy.Text = "&Copy Table..."
        '
        'mnuCopyFrom
        '
        Me.mnuCopyFrom.Name = "mnuCopyFrom"
        Me.mnuCopyFrom.Size = New System.Drawing.Size(170, 22)
        Me.mnuCopyFrom.Text = "Copy &From..."
        '
        'mnuDeleteRecords
        '
        Me.mnuDeleteRecords.Name = "mnuDeleteRecords"
        Me.mnuDeleteRecords.Size = New System.Drawing.Size(170, 22)
        Me.mnuDeleteRecords.Text = "De&lete Records"
        '
        'mnuChange
        '
        Me.mnuChange.Name = "mnuChange"
        Me.mnuChange.Size = New System.Drawing.Size(170, 22)
        Me.mnuChange.Text = "Chan&ge Records"
        '
        'mnuDeleteDups
        '
        Me.mnuDeleteDups.Name = "mnuDeleteDups"
        Me.mnuDeleteDups.Size = New System.Drawing.Size(170, 22)
        Me.mnuDeleteDups.Text = "Delete D&uplicates"
        '
        'mnuDisplayDups
        '
        Me.mnuDisplayDups.Name = "mnuDisplayDups"
        Me.mnuDisplayDups.Size = New System.Drawing.Size(170, 22)
        Me.mnuDisplayDups.Text = "Displa&y Duplicates"
        Me.mnuDisplayDups.Visible = False
        '
        'mnuCompare
        '
        Me.mnuCompare.Name = "mnuCompare"
        Me.mnuCompare.Size = New System.Drawing.Size(170, 22)
        Me.mnuCompare.Text = "Co&mpare Tables"
        '
        'mnuSearch
        '
        Me.mnuSearch.Name = "mnuSearch"
        Me.mnuSearch.Size = New System.Drawing.Size(170, 22)
        Me.mnuSearch.Text = "&Search in Tables..."
        Me.mnuSearch.ToolTipText = "Search for selected Station ID and/or PCode in all working tables"
        '
        'mnuSchema
        '
        Me.mnuSchema.Name = "mnuSchema"
        Me.mnuSchema.Size = New System.Drawing.Size(170, 22)
        Me.mnuSchema.Text = "Chan&ge Schemas"
        Me.mnuSchema.ToolTipText = "Change structures of all selected tables to selected schema version"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(170, 22)
        Me.mnuImport.Text = "&Import Data"
        '
        'mnuExport
        '
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Size = New System.Drawing.Size(170, 22)
        Me.mnuExport.Text = "E&xport Data"
        '
        'mnuArchive
        '
        Me.mnuArchive.Name = "mnuArchive"
        Me.mnuArchive.Size = New System.Drawing.Size(170, 22)
        Me.mnuArchive.Text = "&Archive Data"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(167, 6)
        '
        'mnuCompact
        '
        Me.mnuCompact.Name = "mnuCompact"
        Me.mnuCompact.Size = New System.Drawing.Size(170, 22)
        Me.mnuCompact.Text = "C&ompact/Repair"
        '
        'mnuIndices
        '
        Me.mnuIndices.Name = "mnuIndices"
        Me.mnuIndices.Size = New System.Drawing.Size(170, 22)
        Me.mnuIndices.Text = "Manage I&ndices..."
        '
        'lnkProgress
        '
        Me.lnkProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkProgress.AutoSize = True
        Me.lnkProgress.Location = New System.Drawing.Point(79, 570)
        Me.lnkProgress.Name = "lnkProgress"
        Me.lnkProgress.Size = New System.Drawing.Size(641, 15)
        Me.lnkProgress.TabIndex = 4
        Me.lnkProgress.TabStop = True
        Me.lnkProgress.Text = "Executing query... (click here to cancel)"
        Me.lnkProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lnkProgress, "Click this link to cancel the current query" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note: some queries cannot be cancelled")
        Me.lnkProgress.Visible = False
        '
        'lnkTimeout
        '
        Me.lnkTimeout.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.lnkTimeout.AutoSize = True
        Me.lnkTimeout.Location = New System.Drawing.Point(726, 570)
        Me.lnkTimeout.Name = "lnkTimeout"
        Me.lnkTimeout.Size = New System.Drawing.Size(93, 15)
        Me.lnkTimeout.TabIndex = 5
        Me.lnkTimeout.TabStop = True
        Me.lnkTimeout.Text = "Change timeout"
        Me.ToolTip1.SetToolTip(Me.lnkTimeout, "Click this to be prompted for new temporary command timeout" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(larger values may be required fo" &
        "r some commands)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 16
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(3, 563)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Size = New System.Drawing.Size(70, 29)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'lblDatabaseInfo
        '
        Me.lblDatabaseInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDatabaseInfo.AutoSize = True
        Me.tblForm.SetColumnSpan(Me.lblDatabaseInfo, 4)
        Me.lblDatabaseInfo.Location = New System.Drawing.Point(3, 529)
        Me.lblDatabaseInfo.Name = "lblDatabaseInfo"
        Me.lblDatabaseInfo.Padding = New System.Windows.Forms.Padding(4)
        Me.lblDatabaseInfo.Size = New System.Drawing.Size(890, 23)
        Me.lblDatabaseInfo.TabIndex = 1
        Me.lblDatabaseInfo.Text = "Database:"
        '
        'ProgressBarTask
        '
        Me.ProgressBarTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblForm.SetColumnSpan(Me.ProgressBarTask, 4)
        Me.ProgressBarTask.Location = New System.Drawing.Point(3, 553)
        Me.ProgressBarTask.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ProgressBarTask.Name = "ProgressBarTask"
        Me.ProgressBarTask.Size = New System.Drawing.Size(890, 6)
        Me.ProgressBarTask.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBarTask.TabIndex = 2
        Me.ProgressBarTask.Visible = False
        '
        'tblForm
        '
        Me.tblForm.ColumnCount = 4
        Me.tblForm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblForm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblForm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblForm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblForm.Controls.Add(Me.TabControl1, 0, 0)
        Me.tblForm.Controls.Add(Me.lblDatabaseInfo, 0, 1)
        Me.tblForm.Controls.Add(Me.lnkProgress, 1, 3)
        Me.tblForm.Controls.Add(Me.btnClose, 3, 3)
        Me.tblForm.Controls.Add(Me.lnkTimeout, 2, 3)
        Me.tblForm.Controls.Add(Me.btnHelp, 0, 3)
        Me.tblForm.Controls.Add(Me.ProgressBarTask, 0, 2)
        Me.tblForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblForm.Location = New System.Drawing.Point(8, 8)
        Me.tblForm.Name = "tblForm"
        Me.tblForm.RowCount = 4
        Me.tblForm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblForm.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblForm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblForm.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblForm.Size = New System.Drawing.Size(896, 595)
        Me.tblForm.TabIndex = 0
        '
        'frmDBExplorer
        '
        Me.AcceptButton = Me.btnView
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(912, 611)
        Me.Controls.Add(Me.tblForm)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(597, 617)
        Me.Name = "frmDBExplorer"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Database Explorer"
        CType(Me.dgSchemaTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.tblForm.ResumeLayout(False)
        Me.tblForm.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
