Partial Class frmBrowser
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBrowser))
        Me.txtSQLString = New System.Windows.Forms.TextBox()
        Me.dgBrowser = New System.Windows.Forms.DataGridView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.btnEndEdit = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRecord = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.mnuOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOptionsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsDropdowns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsAppendRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOptionsFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsFilterClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOptionsCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOptionsRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsShowExtended = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOptionsInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsCount = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuBlob = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuBlobDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBlobImportFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBlobImportTimeSeries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBlobPasteTimeSeries = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBlobSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBlobRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBlobProperties = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dgBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.mnuOptions.SuspendLayout()
        Me.mnuBlob.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSQLString
        '
        Me.txtSQLString.AcceptsReturn = True
        Me.txtSQLString.AcceptsTab = True
        Me.txtSQLString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSQLString, 6)
        Me.HelpProvider1.SetHelpString(Me.txtSQLString, "This displays the SQL string from the most recent query.")
        Me.txtSQLString.Location = New System.Drawing.Point(2, 328)
        Me.txtSQLString.Margin = New System.Windows.Forms.Padding(2)
        Me.txtSQLString.Multiline = True
        Me.txtSQLString.Name = "txtSQLString"
        Me.txtSQLString.ReadOnly = True
        Me.txtSQLString.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.HelpProvider1.SetShowHelp(Me.txtSQLString, True)
        Me.txtSQLString.Size = New System.Drawing.Size(674, 80)
        Me.txtSQLString.TabIndex = 1
        Me.txtSQLString.Visible = False
        '
        'dgBrowser
        '
        Me.dgBrowser.AllowUserToAddRows = False
        Me.dgBrowser.AllowUserToDeleteRows = False
        Me.dgBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgBrowser.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgBrowser, 6)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgBrowser.DefaultCellStyle = DataGridViewCellStyle2
        Me.HelpProvider1.SetHelpString(Me.dgBrowser, resources.GetString("dgBrowser.HelpString"))
        Me.dgBrowser.Location = New System.Drawing.Point(2, 2)
        Me.dgBrowser.Margin = New System.Windows.Forms.Padding(2)
        Me.dgBrowser.Name = "dgBrowser"
        Me.dgBrowser.ReadOnly = True
        Me.dgBrowser.RowHeadersWidth = 51
        Me.HelpProvider1.SetShowHelp(Me.dgBrowser, True)
        Me.dgBrowser.Size = New System.Drawing.Size(674, 322)
        Me.dgBrowser.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Help.png")
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Click this button to display context-sensitive help from the online user's guide")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 2
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(2, 412)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(83, 30)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOptions.AutoSize = True
        Me.btnOptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOptions.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnOptions, "Display options menu")
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOptions.Location = New System.Drawing.Point(89, 412)
        Me.btnOptions.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOptions.Name = "btnOptions"
        Me.HelpProvider1.SetShowHelp(Me.btnOptions, True)
        Me.btnOptions.Size = New System.Drawing.Size(95, 30)
        Me.btnOptions.TabIndex = 3
        Me.btnOptions.Text = "      &Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnJournal.AutoSize = True
        Me.btnJournal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = CType(resources.GetObject("btnJournal.Image"), System.Drawing.Image)
        Me.btnJournal.Location = New System.Drawing.Point(464, 412)
        Me.btnJournal.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Padding = New System.Windows.Forms.Padding(4)
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(30, 30)
        Me.btnJournal.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        Me.btnJournal.Visible = False
        '
        'btnEndEdit
        '
        Me.btnEndEdit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnEndEdit.AutoSize = True
        Me.btnEndEdit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnEndEdit, "End edit in grid session and revert to read-only")
        Me.btnEndEdit.Location = New System.Drawing.Point(498, 412)
        Me.btnEndEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEndEdit.Name = "btnEndEdit"
        Me.HelpProvider1.SetShowHelp(Me.btnEndEdit, True)
        Me.btnEndEdit.Size = New System.Drawing.Size(95, 30)
        Me.btnEndEdit.TabIndex = 7
        Me.btnEndEdit.Text = "&End Editing"
        Me.btnEndEdit.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.dgBrowser, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSQLString, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOptions, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRecord, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnEndEdit, 4, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(678, 444)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblRecord
        '
        Me.lblRecord.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecord.AutoEllipsis = True
        Me.lblRecord.AutoSize = True
        Me.lblRecord.Location = New System.Drawing.Point(188, 417)
        Me.lblRecord.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRecord.Name = "lblRecord"
        Me.lblRecord.Size = New System.Drawing.Size(272, 20)
        Me.lblRecord.TabIndex = 4
        Me.lblRecord.Text = "Record {} of {}"
        Me.lblRecord.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRecord.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.Location = New System.Drawing.Point(597, 412)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(79, 30)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "   Close   "
        '
        'mnuOptions
        '
        Me.mnuOptions.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsEdit, Me.mnuOptionsDropdowns, Me.mnuOptionsAppendRecord, Me.mnuOptionsDelete, Me.ToolStripSeparator2, Me.mnuOptionsFind, Me.mnuOptionsFilter, Me.mnuOptionsFilterClear, Me.mnuOptionsSort, Me.ToolStripSeparator8, Me.mnuOptionsCopy, Me.mnuOptionsPaste, Me.ToolStripSeparator10, Me.mnuOptionsRefresh, Me.mnuOptionsShowAll, Me.mnuOptionsShowExtended, Me.ToolStripSeparator17, Me.mnuOptionsInfo, Me.mnuOptionsCount})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(310, 418)
        '
        'mnuOptionsEdit
        '
        Me.mnuOptionsEdit.Image = CType(resources.GetObject("mnuOptionsEdit.Image"), System.Drawing.Image)
        Me.mnuOptionsEdit.Name = "mnuOptionsEdit"
        Me.mnuOptionsEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuOptionsEdit.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsEdit.Text = "&Edit in Grid"
        Me.mnuOptionsEdit.ToolTipText = "Allow editing of data in browser grid"
        '
        'mnuOptionsDropdowns
        '
        Me.mnuOptionsDropdowns.CheckOnClick = True
        Me.mnuOptionsDropdowns.Image = CType(resources.GetObject("mnuOptionsDropdowns.Image"), System.Drawing.Image)
        Me.mnuOptionsDropdowns.Name = "mnuOptionsDropdowns"
        Me.mnuOptionsDropdowns.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsDropdowns.Text = "&Show Drop-downs"
        Me.mnuOptionsDropdowns.ToolTipText = resources.GetString("mnuOptionsDropdowns.ToolTipText")
        Me.mnuOptionsDropdowns.Visible = False
        '
        'mnuOptionsAppendRecord
        '
        Me.mnuOptionsAppendRecord.Image = CType(resources.GetObject("mnuOptionsAppendRecord.Image"), System.Drawing.Image)
        Me.mnuOptionsAppendRecord.Name = "mnuOptionsAppendRecord"
        Me.mnuOptionsAppendRecord.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsAppendRecord.Text = "&Append Record(s)"
        Me.mnuOptionsAppendRecord.ToolTipText = "Append record to table"
        Me.mnuOptionsAppendRecord.Visible = False
        '
        'mnuOptionsDelete
        '
        Me.mnuOptionsDelete.Image = CType(resources.GetObject("mnuOptionsDelete.Image"), System.Drawing.Image)
        Me.mnuOptionsDelete.Name = "mnuOptionsDelete"
        Me.mnuOptionsDelete.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsDelete.Text = "&Delete Selected Records"
        Me.mnuOptionsDelete.ToolTipText = "Delete currently selected record"
        Me.mnuOptionsDelete.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(306, 6)
        '
        'mnuOptionsFind
        '
        Me.mnuOptionsFind.Image = CType(resources.GetObject("mnuOptionsFind.Image"), System.Drawing.Image)
        Me.mnuOptionsFind.Name = "mnuOptionsFind"
        Me.mnuOptionsFind.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsFind.Text = "&Find..."
        Me.mnuOptionsFind.ToolTipText = "Find record"
        '
        'mnuOptionsFilter
        '
        Me.mnuOptionsFilter.Image = CType(resources.GetObject("mnuOptionsFilter.Image"), System.Drawing.Image)
        Me.mnuOptionsFilter.Name = "mnuOptionsFilter"
        Me.mnuOptionsFilter.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsFilter.Text = "F&ilter..."
        Me.mnuOptionsFilter.ToolTipText = "Show only records that match filter criteria"
        '
        'mnuOptionsFilterClear
        '
        Me.mnuOptionsFilterClear.Image = CType(resources.GetObject("mnuOptionsFilterClear.Image"), System.Drawing.Image)
        Me.mnuOptionsFilterClear.Name = "mnuOptionsFilterClear"
        Me.mnuOptionsFilterClear.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsFilterClear.Text = "&Clear Filter"
        Me.mnuOptionsFilterClear.ToolTipText = "Clear filter"
        '
        'mnuOptionsSort
        '
        Me.mnuOptionsSort.Image = CType(resources.GetObject("mnuOptionsSort.Image"), System.Drawing.Image)
        Me.mnuOptionsSort.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOptionsSort.Name = "mnuOptionsSort"
        Me.mnuOptionsSort.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsSort.Text = "&Sort..."
        Me.mnuOptionsSort.ToolTipText = "Specify the order of the records you want displayed in the browser"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(306, 6)
        Me.ToolStripSeparator8.Visible = False
        '
        'mnuOptionsCopy
        '
        Me.mnuOptionsCopy.Image = CType(resources.GetObject("mnuOptionsCopy.Image"), System.Drawing.Image)
        Me.mnuOptionsCopy.Name = "mnuOptionsCopy"
        Me.mnuOptionsCopy.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsCopy.Text = "&Copy Selected Records"
        Me.mnuOptionsCopy.ToolTipText = "Copy selected records to the clipboard"
        Me.mnuOptionsCopy.Visible = False
        '
        'mnuOptionsPaste
        '
        Me.mnuOptionsPaste.Image = CType(resources.GetObject("mnuOptionsPaste.Image"), System.Drawing.Image)
        Me.mnuOptionsPaste.Name = "mnuOptionsPaste"
        Me.mnuOptionsPaste.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsPaste.Text = "&Paste/Import Records"
        Me.mnuOptionsPaste.ToolTipText = "Import records contained in clipboard"
        Me.mnuOptionsPaste.Visible = False
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(306, 6)
        '
        'mnuOptionsRefresh
        '
        Me.mnuOptionsRefresh.Image = CType(resources.GetObject("mnuOptionsRefresh.Image"), System.Drawing.Image)
        Me.mnuOptionsRefresh.Name = "mnuOptionsRefresh"
        Me.mnuOptionsRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuOptionsRefresh.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsRefresh.Text = "&Refresh Browser Contents"
        Me.mnuOptionsRefresh.ToolTipText = "Refresh the browser"
        '
        'mnuOptionsShowAll
        '
        Me.mnuOptionsShowAll.Image = CType(resources.GetObject("mnuOptionsShowAll.Image"), System.Drawing.Image)
        Me.mnuOptionsShowAll.Name = "mnuOptionsShowAll"
        Me.mnuOptionsShowAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuOptionsShowAll.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsShowAll.Text = "Show All &Owners' Records"
        Me.mnuOptionsShowAll.ToolTipText = "Show all records regardless of ownership"
        '
        'mnuOptionsShowExtended
        '
        Me.mnuOptionsShowExtended.Image = CType(resources.GetObject("mnuOptionsShowExtended.Image"), System.Drawing.Image)
        Me.mnuOptionsShowExtended.Name = "mnuOptionsShowExtended"
        Me.mnuOptionsShowExtended.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsShowExtended.Text = "Show E&xtended Fields"
        Me.mnuOptionsShowExtended.ToolTipText = "Show extended fields in additional browser columns"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(306, 6)
        '
        'mnuOptionsInfo
        '
        Me.mnuOptionsInfo.Image = CType(resources.GetObject("mnuOptionsInfo.Image"), System.Drawing.Image)
        Me.mnuOptionsInfo.Name = "mnuOptionsInfo"
        Me.mnuOptionsInfo.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsInfo.Text = "Edit &Table Info..."
        Me.mnuOptionsInfo.ToolTipText = "Edit the information about this table"
        '
        'mnuOptionsCount
        '
        Me.mnuOptionsCount.Image = CType(resources.GetObject("mnuOptionsCount.Image"), System.Drawing.Image)
        Me.mnuOptionsCount.Name = "mnuOptionsCount"
        Me.mnuOptionsCount.Size = New System.Drawing.Size(309, 26)
        Me.mnuOptionsCount.Text = "Display &Record Count"
        Me.mnuOptionsCount.ToolTipText = "Display the total number of records in the current browser"
        '
        'mnuBlob
        '
        Me.mnuBlob.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuBlob.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBlobDisplay, Me.ToolStripMenuItem1, Me.mnuBlobImportFile, Me.mnuBlobImportTimeSeries, Me.mnuBlobPasteTimeSeries, Me.ToolStripMenuItem2, Me.mnuBlobSaveAs, Me.mnuBlobRemove, Me.ToolStripMenuItem3, Me.mnuBlobProperties})
        Me.mnuBlob.Name = "mnuBlob"
        Me.mnuBlob.Size = New System.Drawing.Size(242, 204)
        '
        'mnuBlobDisplay
        '
        Me.mnuBlobDisplay.Image = My.Resources.Resources.openfolderhs
        Me.mnuBlobDisplay.Name = "mnuBlobDisplay"
        Me.mnuBlobDisplay.Size = New System.Drawing.Size(241, 26)
        Me.mnuBlobDisplay.Text = "&Open Attachment"
        Me.mnuBlobDisplay.ToolTipText = "Display attachment contents in native viewer"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(238, 6)
        '
        'mnuBlobImportFile
        '
        Me.mnuBlobImportFile.Image = My.Resources.Resources.ImportXML
        Me.mnuBlobImportFile.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuBlobImportFile.Name = "mnuBlobImportFile"
        Me.mnuBlobImportFile.Size = New System.Drawing.Size(241, 26)
        Me.mnuBlobImportFile.Text = "Attach &File..."
        Me.mnuBlobImportFile.ToolTipText = "Set attachment contents by browsing to file"
        '
        'mnuBlobImportTimeSeries
        '
        Me.mnuBlobImportTimeSeries.Name = "mnuBlobImportTimeSeries"
        Me.mnuBlobImportTimeSeries.Size = New System.Drawing.Size(241, 26)
        Me.mnuBlobImportTimeSeries.Text = "Attach &Time Series File..."
        Me.mnuBlobImportTimeSeries.Visible = False
        '
        'mnuBlobPasteTimeSeries
        '
        Me.mnuBlobPasteTimeSeries.Name = "mnuBlobPasteTimeSeries"
        Me.mnuBlobPasteTimeSeries.Size = New System.Drawing.Size(241, 26)
        Me.mnuBlobPasteTimeSeries.Text = "&Paste Time Series Data..."
        Me.mnuBlobPasteTimeSeries.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(238, 6)
        '
        'mnuBlobSaveAs
        '
        Me.mnuBlobSaveAs.Image = My.Resources.Resources.saveHS
        Me.mnuBlobSaveAs.Name = "mnuBlobSaveAs"
        Me.mnuBlobSaveAs.Size = New System.Drawing.Size(241, 26)
        Me.mnuBlobSaveAs.Text = "Save &As..."
        Me.mnuBlobSaveAs.ToolTipText = "Save attachment contents to file"
        '
        'mnuBlobRemove
        '
        Me.mnuBlobRemove.Image = My.Resources.Resources.deletehs
        Me.mnuBlobRemove.Name = "mnuBlobRemove"
        Me.mnuBlobRemove.Size = New System.Drawing.Size(241, 26)
        Me.mnuBlobRemove.Text = "&Remove"
        Me.mnuBlobRemove.ToolTipText = "Remove attachment from table"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(238, 6)
        '
        'mnuBlobProperties
        '
        Me.mnuBlobProperties.Image = My.Resources.Resources.PropertiesHS
        Me.mnuBlobProperties.Name = "mnuBlobProperties"
        Me.mnuBlobProperties.Size = New System.Drawing.Size(241, 26)
        Me.mnuBlobProperties.Text = "P&roperties..."
        Me.mnuBlobProperties.ToolTipText = "Display properties of attachment"
        '
        'frmBrowser
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(678, 444)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(524, 273)
        Me.Name = "frmBrowser"
        Me.ShowInTaskbar = False
        Me.Text = "Loading browser..."
        CType(Me.dgBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.mnuOptions.ResumeLayout(False)
        Me.mnuBlob.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
