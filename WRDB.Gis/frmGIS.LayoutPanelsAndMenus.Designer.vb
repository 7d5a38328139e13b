Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGIS))
        Me.splitMain.UseAnimations = False
        Me.splitMain.VisualStyle = WRDB.Controls.VisualStyles.Default
        Me.splitInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitInfo.Location = New System.Drawing.Point(0, 0)
        Me.splitInfo.Name = "splitInfo"
        Me.splitInfo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitInfo.Panel1
        '
        Me.splitInfo.Panel1.Controls.Add(Me.GISLegend)
        '
        'splitInfo.Panel2
        '
        Me.splitInfo.Panel2.Controls.Add(Me.txtInfo)
        Me.splitInfo.Size = New System.Drawing.Size(121, 344)
        Me.splitInfo.SplitterDistance = 154
        Me.splitInfo.SplitterWidth = 5
        Me.splitInfo.TabIndex = 0
        Me.splitInfo.TabStop = False
        '
        'GISLegend
        '
        Me.GISLegend.BackColor = System.Drawing.Color.White
        Me.GISLegend.ControlRectangle = New System.Drawing.Rectangle(0, 0, 117, 150)
        Me.GISLegend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GISLegend.DocumentRectangle = New System.Drawing.Rectangle(0, 0, 135, 327)
        Me.GISLegend.HorizontalScrollEnabled = False
        Me.GISLegend.Indentation = 30
        Me.GISLegend.IsInitialized = False
        Me.GISLegend.Location = New System.Drawing.Point(0, 0)
        Me.GISLegend.MinimumSize = New System.Drawing.Size(6, 6)
        Me.GISLegend.Name = "GISLegend"
        Me.GISLegend.ProgressHandler = Nothing
        Me.GISLegend.ResetOnResize = False
        Me.GISLegend.SelectionFontColor = System.Drawing.Color.Black
        Me.GISLegend.SelectionHighlight = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GISLegend.Size = New System.Drawing.Size(117, 150)
        Me.GISLegend.TabIndex = 0
        Me.GISLegend.Text = "GISLegend"
        Me.GISLegend.UseLegendForSelection = True
        Me.GISLegend.VerticalScrollEnabled = True
        '
        'txtInfo
        '
        Me.txtInfo.BackColor = System.Drawing.SystemColors.Info
        Me.txtInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInfo.Location = New System.Drawing.Point(0, 0)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtInfo.Size = New System.Drawing.Size(117, 181)
        Me.txtInfo.TabIndex = 0
        Me.txtInfo.WordWrap = False
        '
        'GISMap
        '
        Me.GISMap.AllowDrop = True
        Me.GISMap.BackColor = System.Drawing.Color.White
        Me.GISMap.CollisionDetection = False
        Me.GISMap.ContextMenuStrip = Me.mnuMap
        Me.GISMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GISMap.ExtendBuffer = False
        Me.GISMap.FunctionMode = DotSpatial.Controls.FunctionMode.None
        Me.GISMap.IsBusy = False
        Me.GISMap.IsZoomedToMaxExtent = False
        Me.GISMap.Legend = Nothing
        Me.GISMap.Location = New System.Drawing.Point(0, 0)
        Me.GISMap.Name = "GISMap"
        Me.GISMap.ProgressHandler = Nothing
        Me.GISMap.ProjectionModeDefine = DotSpatial.Controls.ActionMode.Prompt
        Me.GISMap.ProjectionModeReproject = DotSpatial.Controls.ActionMode.Prompt
        Me.GISMap.RedrawLayersWhileResizing = False
        Me.GISMap.SelectionEnabled = True
        Me.GISMap.Size = New System.Drawing.Size(561, 340)
        Me.GISMap.TabIndex = 0
        Me.GISMap.ZoomOutFartherThanMaxExtent = True
        '
        'picLegend
        '
        Me.picLegend.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLegend.ContextMenuStrip = Me.mnuLegend
        Me.picLegend.Location = New System.Drawing.Point(702, 3)
        Me.picLegend.Name = "picLegend"
        Me.picLegend.Size = New System.Drawing.Size(78, 344)
        Me.picLegend.TabIndex = 1
        Me.picLegend.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.mnuLegend.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuLegend.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLegendOptions})
        Me.mnuLegend.Name = "ContextMenuStrip1"
        Me.mnuLegend.Size = New System.Drawing.Size(171, 30)
        '
        'mnuLegendOptions
        '
        Me.mnuLegendOptions.Image = CType(resources.GetObject("mnuLegendOptions.Image"), System.Drawing.Image)
        Me.mnuLegendOptions.Name = "mnuLegendOptions"
        Me.mnuLegendOptions.Size = New System.Drawing.Size(170, 26)
        Me.mnuLegendOptions.Text = "Display &Options..."
        Me.mnuLegendOptions.ToolTipText = "Specify display options for data layer"
        '
        'GISAppManager
        '
        Me.GISAppManager.Directories = Nothing
        Me.GISAppManager.DockManager = Nothing
        Me.GISAppManager.HeaderControl = Nothing
        Me.GISAppManager.Legend = Me.GISLegend
        Me.GISAppManager.Map = Me.GISMap
        Me.GISAppManager.ProgressHandler = Nothing
        '
        'tblData
        '
        Me.tblData.AutoSize = True
        Me.tblData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblData.ColumnCount = 1
        Me.tblData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblData.Controls.Add(Me.tblAnim, 0, 2)
        Me.tblData.Controls.Add(Me.tblSelect, 0, 0)
        Me.tblData.Controls.Add(Me.ctlMoreCriteria, 0, 1)
        Me.tblData.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tblData.Location = New System.Drawing.Point(0, 401)
        Me.tblData.Name = "tblData"
        Me.tblData.RowCount = 3
        Me.tblData.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblData.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblData.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblData.Size = New System.Drawing.Size(783, 131)
        Me.tblData.TabIndex = 4
        Me.tblData.Visible = False
        '
        'tblAnim
        '
        Me.tblAnim.AutoSize = True
        Me.tblAnim.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblAnim.ColumnCount = 3
        Me.tblAnim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblAnim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAnim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAnim.Controls.Add(Me.trkAnim, 0, 0)
        Me.tblAnim.Controls.Add(Me.tbAnim, 2, 0)
        Me.tblAnim.Controls.Add(Me.lblAnim, 1, 0)
        Me.tblAnim.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblAnim.Location = New System.Drawing.Point(3, 101)
        Me.tblAnim.Name = "tblAnim"
        Me.tblAnim.RowCount = 1
        Me.tblAnim.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAnim.Size = New System.Drawing.Size(777, 27)
        Me.tblAnim.TabIndex = 2
        '
        'lblAnim
        '
        Me.lblAnim.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAnim.AutoSize = True
        Me.lblAnim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAnim.Location = New System.Drawing.Point(461, 5)
        Me.lblAnim.Name = "lblAnim"
        Me.lblAnim.Size = New System.Drawing.Size(85, 17)
        Me.lblAnim.TabIndex = 1
        Me.lblAnim.Text = "1/1/2000 10:00"
        Me.lblAnim.UseCompatibleTextRendering = True
        '
        'tblSelect
        '
        Me.tblSelect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblSelect.AutoSize = True
        Me.tblSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblSelect.BackColor = System.Drawing.SystemColors.Control
        Me.tblSelect.ColumnCount = 9
        Me.tblSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSelect.Controls.Add(Me.lblLayer, 0, 0)
        Me.tblSelect.Controls.Add(Me.cboLayer, 1, 0)
        Me.tblSelect.Controls.Add(Me.lblAggregation, 5, 0)
        Me.tblSelect.Controls.Add(Me.cboAggregation, 6, 0)
        Me.tblSelect.Controls.Add(Me.lblStatistic, 7, 0)
        Me.tblSelect.Controls.Add(Me.cboStatistic, 8, 0)
        Me.tblSelect.Controls.Add(Me.lblVariable, 2, 0)
        Me.tblSelect.Controls.Add(Me.cboVariable, 3, 0)
        Me.tblSelect.Controls.Add(Me.chkMoreCriteria, 4, 0)
        Me.tblSelect.Location = New System.Drawing.Point(3, 3)
        Me.tblSelect.Name = "tblSelect"
        Me.tblSelect.RowCount = 1
        Me.tblSelect.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSelect.Size = New System.Drawing.Size(777, 31)
        Me.tblSelect.TabIndex = 0
        '
        'lblLayer
        '
        Me.lblLayer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLayer.AutoSize = True
        Me.lblLayer.Location = New System.Drawing.Point(3, 8)
        Me.lblLayer.Name = "lblLayer"
        Me.lblLayer.Size = New System.Drawing.Size(38, 15)
        Me.lblLayer.TabIndex = 0
        Me.lblLayer.Text = "Layer:"
        '
        'lblAggregation
        '
        Me.lblAggregation.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAggregation.AutoSize = True
        Me.lblAggregation.Location = New System.Drawing.Point(439, 8)
        Me.lblAggregation.Name = "lblAggregation"
        Me.lblAggregation.Size = New System.Drawing.Size(76, 15)
        Me.lblAggregation.TabIndex = 5
        Me.lblAggregation.Text = "Aggregation:"
        '
        'lblStatistic
        '
        Me.lblStatistic.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStatistic.AutoSize = True
        Me.lblStatistic.Location = New System.Drawing.Point(621, 8)
        Me.lblStatistic.Name = "lblStatistic"
        Me.lblStatistic.Size = New System.Drawing.Size(51, 15)
        Me.lblStatistic.TabIndex = 7
        Me.lblStatistic.Text = "Statistic:"
        '
        'lblVariable
        '
        Me.lblVariable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblVariable.AutoSize = True
        Me.lblVariable.Location = New System.Drawing.Point(125, 8)
        Me.lblVariable.Name = "lblVariable"
        Me.lblVariable.Size = New System.Drawing.Size(51, 15)
        Me.lblVariable.TabIndex = 2
        Me.lblVariable.Text = "Variable:"
        '
        'ctlMoreCriteria
        '
        Me.ctlMoreCriteria.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlMoreCriteria.AutoSize = True
        Me.ctlMoreCriteria.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ctlMoreCriteria.BackColor = System.Drawing.SystemColors.Control
        Me.ctlMoreCriteria.Location = New System.Drawing.Point(4, 41)
        Me.ctlMoreCriteria.Margin = New System.Windows.Forms.Padding(4)
        Me.ctlMoreCriteria.Name = "ctlMoreCriteria"
        Me.ctlMoreCriteria.Size = New System.Drawing.Size(775, 53)
        Me.ctlMoreCriteria.TabIndex = 1
        Me.ctlMoreCriteria.Visible = False
        '
        'mnuMain
        '
        Me.mnuMain.ClickThrough = True
        Me.mnuMain.ContextMenuStrip = Me.mnuToolbar
        Me.mnuMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuLayers, Me.mnuEdit, Me.mnuSelect, Me.mnuData, Me.mnuDraw, Me.mnuGraph, Me.mnuTools, Me.mnuHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.mnuMain.Size = New System.Drawing.Size(783, 24)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuMain"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpenGroup, Me.mnuFileAddGroup, Me.mnuFileSaveGroup, Me.mnuFileSaveGroupAs, Me.mnuFileOpenLast, Me.mnuFileSepData, Me.mnuFileExport, Me.mnuFileMovie, Me.mnuFileSepMovie, Me.mnuFilePrint, Me.ToolStripSeparator22, Me.mnuFileRecent, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = CType(resources.GetObject("mnuFileNew.Image"), System.Drawing.Image)
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileNew.Text = "&New GIS"
        Me.mnuFileNew.ToolTipText = "Close all layers"
        '
        'mnuFileOpenGroup
        '
        Me.mnuFileOpenGroup.Image = CType(resources.GetObject("mnuFileOpenGroup.Image"), System.Drawing.Image)
        Me.mnuFileOpenGroup.Name = "mnuFileOpenGroup"
        Me.mnuFileOpenGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpenGroup.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileOpenGroup.Text = "&Open GIS File..."
        Me.mnuFileOpenGroup.ToolTipText = "Open GIS file that describes the layers and data files/tables that were previous" &
    "ly saved"
        '
        'mnuFileAddGroup
        '
        Me.mnuFileAddGroup.Image = CType(resources.GetObject("mnuFileAddGroup.Image"), System.Drawing.Image)
        Me.mnuFileAddGroup.Name = "mnuFileAddGroup"
        Me.mnuFileAddGroup.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileAddGroup.Text = "&Append GIS File..."
        Me.mnuFileAddGroup.ToolTipText = "Append GIS file which describes the layers and data files/tables that were previ" &
    "ously saved to the current map"
        '
        'mnuFileSaveGroup
        '
        Me.mnuFileSaveGroup.Image = CType(resources.GetObject("mnuFileSaveGroup.Image"), System.Drawing.Image)
        Me.mnuFileSaveGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileSaveGroup.Name = "mnuFileSaveGroup"
        Me.mnuFileSaveGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSaveGroup.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileSaveGroup.Text = "&Save GIS File..."
        Me.mnuFileSaveGroup.ToolTipText = "Save active layers and data files/tables to the previously named GIS file"
        '
        'mnuFileSaveGroupAs
        '
        Me.mnuFileSaveGroupAs.Image = CType(resources.GetObject("mnuFileSaveGroupAs.Image"), System.Drawing.Image)
        Me.mnuFileSaveGroupAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileSaveGroupAs.Name = "mnuFileSaveGroupAs"
        Me.mnuFileSaveGroupAs.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileSaveGroupAs.Text = "Save GIS &As..."
        Me.mnuFileSaveGroupAs.ToolTipText = "Save active layers and data files/tables to a new GIS file"
        '
        'mnuFileOpenLast
        '
        Me.mnuFileOpenLast.Image = CType(resources.GetObject("mnuFileOpenLast.Image"), System.Drawing.Image)
        Me.mnuFileOpenLast.Name = "mnuFileOpenLast"
        Me.mnuFileOpenLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuFileOpenLast.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileOpenLast.Text = "Open &Last GIS"
        Me.mnuFileOpenLast.ToolTipText = "Open the group of layers and files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "active when you last exited program"
        '
        'mnuFileSepData
        '
        Me.mnuFileSepData.Name = "mnuFileSepData"
        Me.mnuFileSepData.Size = New System.Drawing.Size(193, 6)
        '
        'mnuFileExport
        '
        Me.mnuFileExport.Image = CType(resources.GetObject("mnuFileExport.Image"), System.Drawing.Image)
        Me.mnuFileExport.Name = "mnuFileExport"
        Me.mnuFileExport.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileExport.Text = "&Export Data..."
        Me.mnuFileExport.ToolTipText = "Export data for currently selected display, aggregation," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and PCode at this animation ti" &
    "mestep so that it may be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'joined' to a shape file and displayed using an" &
    "other " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GIS application"
        '
        'mnuFileMovie
        '
        Me.mnuFileMovie.Image = My.Resources.Resources.Animate
        Me.mnuFileMovie.Name = "mnuFileMovie"
        Me.mnuFileMovie.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileMovie.Text = "Save &Movie..."
        Me.mnuFileMovie.ToolTipText = "Save as an AVI animation that can be played on any computer;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the time step will automat" &
    "ically step through each aggregation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "period and snapshots will be compiled to f" &
    "orm the movie."
        '
        'mnuFileSepMovie
        '
        Me.mnuFileSepMovie.Name = "mnuFileSepMovie"
        Me.mnuFileSepMovie.Size = New System.Drawing.Size(193, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = CType(resources.GetObject("mnuFilePrint.Image"), System.Drawing.Image)
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Size = New System.Drawing.Size(196, 22)
        Me.mnuFilePrint.Text = "&Print Layout..."
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(193, 6)
        '
        'mnuFileRecent
        '
        Me.mnuFileRecent.Image = CType(resources.GetObject("mnuFileRecent.Image"), System.Drawing.Image)
        Me.mnuFileRecent.Name = "mnuFileRecent"
        Me.mnuFileRecent.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileRecent.Text = "&Recent Files"
        Me.mnuFileRecent.ToolTipText = "Display recently used tables and files"
        '
        'mnuClose
        '
        Me.mnuClose.Image = CType(resources.GetObject("mnuClose.Image"), System.Drawing.Image)
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(196, 22)
        Me.mnuClose.Text = "E&xit WRDB GIS"
        Me.mnuClose.ToolTipText = "Close form"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewSelect, Me.ToolStripSeparator7, Me.mnuZoomWindow, Me.mnuZoomIn, Me.mnuZoomOut, Me.mnuZoomPrevious, Me.mnuZoomExtents, Me.ToolStripMenuItem2, Me.mnuPan, Me.ToolStripMenuItem3, Me.mnuLocate, Me.ToolStripSeparator5, Me.mnuViewLabels, Me.mnuViewOptions, Me.mnuViewSepAnimate, Me.mnuViewAnimate, Me.mnuViewAnimateSpeed, Me.ToolStripSeparator16, Me.mnuViewAttributes, Me.mnuViewData, Me.mnuViewLegend, Me.mnuViewToolbars, Me.ToolStripSeparator18, Me.mnuCopyToClipboard})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuViewSelect
        '
        Me.mnuViewSelect.Image = CType(resources.GetObject("mnuViewSelect.Image"), System.Drawing.Image)
        Me.mnuViewSelect.Name = "mnuViewSelect"
        Me.mnuViewSelect.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewSelect.Text = "&Select Objects"
        Me.mnuViewSelect.ToolTipText = "Enter selection mode where you can display information about objects you select"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(210, 6)
        '
        'mnuZoomWindow
        '
        Me.mnuZoomWindow.Image = CType(resources.GetObject("mnuZoomWindow.Image"), System.Drawing.Image)
        Me.mnuZoomWindow.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomWindow.Name = "mnuZoomWindow"
        Me.mnuZoomWindow.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuZoomWindow.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomWindow.Text = "Zoom &Window"
        Me.mnuZoomWindow.ToolTipText = "Zoom in by selecting two corners of a window"
        '
        'mnuZoomIn
        '
        Me.mnuZoomIn.Image = CType(resources.GetObject("mnuZoomIn.Image"), System.Drawing.Image)
        Me.mnuZoomIn.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomIn.Name = "mnuZoomIn"
        Me.mnuZoomIn.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuZoomIn.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomIn.Text = "Zoom &In"
        Me.mnuZoomIn.ToolTipText = "Zoom in around the current cursor position"
        '
        'mnuZoomOut
        '
        Me.mnuZoomOut.Image = CType(resources.GetObject("mnuZoomOut.Image"), System.Drawing.Image)
        Me.mnuZoomOut.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomOut.Name = "mnuZoomOut"
        Me.mnuZoomOut.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuZoomOut.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomOut.Text = "Zoom &Out"
        Me.mnuZoomOut.ToolTipText = "Zoom out around the current cursor position"
        '
        'mnuZoomPrevious
        '
        Me.mnuZoomPrevious.Image = CType(resources.GetObject("mnuZoomPrevious.Image"), System.Drawing.Image)
        Me.mnuZoomPrevious.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomPrevious.Name = "mnuZoomPrevious"
        Me.mnuZoomPrevious.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuZoomPrevious.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomPrevious.Text = "Zoom &Previous"
        Me.mnuZoomPrevious.ToolTipText = "Zoom to previous position"
        '
        'mnuZoomExtents
        '
        Me.mnuZoomExtents.Image = CType(resources.GetObject("mnuZoomExtents.Image"), System.Drawing.Image)
        Me.mnuZoomExtents.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomExtents.Name = "mnuZoomExtents"
        Me.mnuZoomExtents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuZoomExtents.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomExtents.Text = "Zoom &Extents"
        Me.mnuZoomExtents.ToolTipText = "Zoom the the extents of the selected layer"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(210, 6)
        '
        'mnuPan
        '
        Me.mnuPan.Image = CType(resources.GetObject("mnuPan.Image"), System.Drawing.Image)
        Me.mnuPan.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuPan.Name = "mnuPan"
        Me.mnuPan.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuPan.Size = New System.Drawing.Size(213, 22)
        Me.mnuPan.Text = "Pa&n"
        Me.mnuPan.ToolTipText = "Put in pan mode; click and drag on map to pan"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(210, 6)
        '
        'mnuLocate
        '
        Me.mnuLocate.Image = CType(resources.GetObject("mnuLocate.Image"), System.Drawing.Image)
        Me.mnuLocate.Name = "mnuLocate"
        Me.mnuLocate.Size = New System.Drawing.Size(213, 22)
        Me.mnuLocate.Text = "&Locate..."
        Me.mnuLocate.ToolTipText = "Enter the station ID; the map will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "be recentered on that point" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(210, 6)
        '
        'mnuViewLabels
        '
        Me.mnuViewLabels.Image = CType(resources.GetObject("mnuViewLabels.Image"), System.Drawing.Image)
        Me.mnuViewLabels.Name = "mnuViewLabels"
        Me.mnuViewLabels.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuViewLabels.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewLabels.Text = "Data La&bels"
        Me.mnuViewLabels.ToolTipText = "When checked, data labels are added below the points and on contours"
        '
        'mnuViewOptions
        '
        Me.mnuViewOptions.Image = CType(resources.GetObject("mnuViewOptions.Image"), System.Drawing.Image)
        Me.mnuViewOptions.Name = "mnuViewOptions"
        Me.mnuViewOptions.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewOptions.Text = "Display &Options..."
        Me.mnuViewOptions.ToolTipText = "Specify display options for data layer"
        '
        'mnuViewSepAnimate
        '
        Me.mnuViewSepAnimate.Name = "mnuViewSepAnimate"
        Me.mnuViewSepAnimate.Size = New System.Drawing.Size(210, 6)
        '
        'mnuViewAnimate
        '
        Me.mnuViewAnimate.CheckOnClick = True
        Me.mnuViewAnimate.Image = CType(resources.GetObject("mnuViewAnimate.Image"), System.Drawing.Image)
        Me.mnuViewAnimate.Name = "mnuViewAnimate"
        Me.mnuViewAnimate.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuViewAnimate.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewAnimate.Text = "&Animate"
        Me.mnuViewAnimate.ToolTipText = "Show toolbar to automatically increment time and animate profile graph"
        '
        'mnuViewAnimateSpeed
        '
        Me.mnuViewAnimateSpeed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAnimateSlowest, Me.mnuAnimateSlow, Me.mnuAnimateMedium, Me.mnuAnimateFast, Me.mnuAnimateFastest, Me.mnuAnimateTurbo, Me.Turbox2ToolStripMenuItem})
        Me.mnuViewAnimateSpeed.Image = CType(resources.GetObject("mnuViewAnimateSpeed.Image"), System.Drawing.Image)
        Me.mnuViewAnimateSpeed.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewAnimateSpeed.Name = "mnuViewAnimateSpeed"
        Me.mnuViewAnimateSpeed.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewAnimateSpeed.Text = "Animation Sp&eed"
        Me.mnuViewAnimateSpeed.ToolTipText = "Set animation speed"
        '
        'mnuAnimateSlowest
        '
        Me.mnuAnimateSlowest.Name = "mnuAnimateSlowest"
        Me.mnuAnimateSlowest.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateSlowest.Text = "&Slowest"
        Me.mnuAnimateSlowest.ToolTipText = "Set animation speed to slowest"
        '
        'mnuAnimateSlow
        '
        Me.mnuAnimateSlow.Name = "mnuAnimateSlow"
        Me.mnuAnimateSlow.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateSlow.Text = "S&low"
        Me.mnuAnimateSlow.ToolTipText = "Set animation speed to slow"
        '
        'mnuAnimateMedium
        '
        Me.mnuAnimateMedium.Name = "mnuAnimateMedium"
        Me.mnuAnimateMedium.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateMedium.Text = "&Medium"
        Me.mnuAnimateMedium.ToolTipText = "Set animation speed to medium"
        '
        'mnuAnimateFast
        '
        Me.mnuAnimateFast.Name = "mnuAnimateFast"
        Me.mnuAnimateFast.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateFast.Text = "&Fast"
        Me.mnuAnimateFast.ToolTipText = "Set animation speed to fast"
        '
        'mnuAnimateFastest
        '
        Me.mnuAnimateFastest.Name = "mnuAnimateFastest"
        Me.mnuAnimateFastest.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateFastest.Text = "F&astest"
        Me.mnuAnimateFastest.ToolTipText = "Set animation speed to fastest"
        '
        'mnuAnimateTurbo
        '
        Me.mnuAnimateTurbo.Name = "mnuAnimateTurbo"
        Me.mnuAnimateTurbo.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateTurbo.Text = "&Turbo"
        Me.mnuAnimateTurbo.ToolTipText = "Set animation speed to turbo mode"
        '
        'Turbox2ToolStripMenuItem
        '
        Me.Turbox2ToolStripMenuItem.Name = "Turbox2ToolStripMenuItem"
        Me.Turbox2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Turbox2ToolStripMenuItem.Text = "Turbo &x 2"
        Me.Turbox2ToolStripMenuItem.ToolTipText = "Set animation speed to turbo mode times 2"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(210, 6)
        '
        'mnuViewAttributes
        '
        Me.mnuViewAttributes.Image = CType(resources.GetObject("mnuViewAttributes.Image"), System.Drawing.Image)
        Me.mnuViewAttributes.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewAttributes.Name = "mnuViewAttributes"
        Me.mnuViewAttributes.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewAttributes.Text = "Layer Attribute &Table..."
        Me.mnuViewAttributes.ToolTipText = "Display the contents of the layer attribute table for the layer that is currentl" &
    "y assigned to the open data file/table"
        '
        'mnuViewData
        '
        Me.mnuViewData.Image = CType(resources.GetObject("mnuViewData.Image"), System.Drawing.Image)
        Me.mnuViewData.Name = "mnuViewData"
        Me.mnuViewData.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewData.Text = "&Data Table..."
        Me.mnuViewData.ToolTipText = "Display the contents of the currently open data file/table"
        '
        'mnuViewLegend
        '
        Me.mnuViewLegend.Image = CType(resources.GetObject("mnuViewLegend.Image"), System.Drawing.Image)
        Me.mnuViewLegend.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewLegend.Name = "mnuViewLegend"
        Me.mnuViewLegend.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewLegend.Text = "Show Data &Legend"
        '
        'mnuViewToolbars
        '
        Me.mnuViewToolbars.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolbarMain, Me.mnuToolbarText, Me.mnuToolbarStatus, Me.mnuToolbarAnim})
        Me.mnuViewToolbars.Image = CType(resources.GetObject("mnuViewToolbars.Image"), System.Drawing.Image)
        Me.mnuViewToolbars.Name = "mnuViewToolbars"
        Me.mnuViewToolbars.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewToolbars.Text = "&Toolbars"
        Me.mnuViewToolbars.ToolTipText = "Set visibility of toolbars"
        '
        'mnuToolbarMain
        '
        Me.mnuToolbarMain.Checked = True
        Me.mnuToolbarMain.CheckOnClick = True
        Me.mnuToolbarMain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToolbarMain.Name = "mnuToolbarMain"
        Me.mnuToolbarMain.Size = New System.Drawing.Size(138, 22)
        Me.mnuToolbarMain.Text = "&Toolbar"
        '
        'mnuToolbarText
        '
        Me.mnuToolbarText.Checked = True
        Me.mnuToolbarText.CheckOnClick = True
        Me.mnuToolbarText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToolbarText.Name = "mnuToolbarText"
        Me.mnuToolbarText.Size = New System.Drawing.Size(138, 22)
        Me.mnuToolbarText.Text = "T&oolbar Text"
        '
        'mnuToolbarStatus
        '
        Me.mnuToolbarStatus.Checked = True
        Me.mnuToolbarStatus.CheckOnClick = True
        Me.mnuToolbarStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToolbarStatus.Name = "mnuToolbarStatus"
        Me.mnuToolbarStatus.Size = New System.Drawing.Size(138, 22)
        Me.mnuToolbarStatus.Text = "&Statusbar"
        '
        'mnuToolbarAnim
        '
        Me.mnuToolbarAnim.Checked = True
        Me.mnuToolbarAnim.CheckOnClick = True
        Me.mnuToolbarAnim.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToolbarAnim.Name = "mnuToolbarAnim"
        Me.mnuToolbarAnim.Size = New System.Drawing.Size(138, 22)
        Me.mnuToolbarAnim.Text = "&Animation"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(210, 6)
        '
        'mnuCopyToClipboard
        '
        Me.mnuCopyToClipboard.Image = CType(resources.GetObject("mnuCopyToClipboard.Image"), System.Drawing.Image)
        Me.mnuCopyToClipboard.Name = "mnuCopyToClipboard"
        Me.mnuCopyToClipboard.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopyToClipboard.Size = New System.Drawing.Size(213, 22)
        Me.mnuCopyToClipboard.Text = "&Copy to Clipboard"
        Me.mnuCopyToClipboard.ToolTipText = "Copy map image to clipboard"
        '
        'mnuLayers
        '
        Me.mnuLayers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerProperties, Me.mnuLayerColoringScheme, Me.ToolStripSeparator26, Me.mnuLayerAdd, Me.mnuLayerRemove, Me.mnuLayerRemoveAll, Me.ToolStripMenuItem4, Me.mnuLayerEdit, Me.mnuLayerSave, Me.ToolStripSeparator23, Me.mnuLayerBasemap, Me.mnuLayerDownload, Me.ToolStripSeparator20, Me.mnuLayerShowAll, Me.mnuLayerHideAll, Me.ToolStripSeparator24, Me.mnuLayerExpandAll, Me.mnuLayerCollapseAll, Me.toolStripSeparator2, Me.mnuLayerTop, Me.mnuLayerUp, Me.mnuLayerDown, Me.mnuLayerBot})
        Me.mnuLayers.Name = "mnuLayers"
        Me.mnuLayers.Size = New System.Drawing.Size(52, 20)
        Me.mnuLayers.Text = "&Layers"
        '
        'mnuLayerProperties
        '
        Me.mnuLayerProperties.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerPropForm, Me.mnuLayerPropDetails})
        Me.mnuLayerProperties.Image = CType(resources.GetObject("mnuLayerProperties.Image"), System.Drawing.Image)
        Me.mnuLayerProperties.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLayerProperties.Name = "mnuLayerProperties"
        Me.mnuLayerProperties.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerProperties.Text = "&Properties"
        '
        'mnuLayerPropForm
        '
        Me.mnuLayerPropForm.Image = CType(resources.GetObject("mnuLayerPropForm.Image"), System.Drawing.Image)
        Me.mnuLayerPropForm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLayerPropForm.Name = "mnuLayerPropForm"
        Me.mnuLayerPropForm.Size = New System.Drawing.Size(167, 22)
        Me.mnuLayerPropForm.Text = "&Properties Form..."
        Me.mnuLayerPropForm.ToolTipText = "Display layer properties form"
        '
        'mnuLayerPropDetails
        '
        Me.mnuLayerPropDetails.Image = CType(resources.GetObject("mnuLayerPropDetails.Image"), System.Drawing.Image)
        Me.mnuLayerPropDetails.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLayerPropDetails.Name = "mnuLayerPropDetails"
        Me.mnuLayerPropDetails.Size = New System.Drawing.Size(167, 22)
        Me.mnuLayerPropDetails.Text = "&Layer Details..."
        Me.mnuLayerPropDetails.ToolTipText = "Display detailed layer information"
        '
        'mnuLayerColoringScheme
        '
        Me.mnuLayerColoringScheme.Image = CType(resources.GetObject("mnuLayerColoringScheme.Image"), System.Drawing.Image)
        Me.mnuLayerColoringScheme.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLayerColoringScheme.Name = "mnuLayerColoringScheme"
        Me.mnuLayerColoringScheme.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerColoringScheme.Text = "C&oloring Scheme..."
        Me.mnuLayerColoringScheme.ToolTipText = "Define data layer coloring scheme based upon values of attributes"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerAdd
        '
        Me.mnuLayerAdd.Image = CType(resources.GetObject("mnuLayerAdd.Image"), System.Drawing.Image)
        Me.mnuLayerAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLayerAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerAdd.Name = "mnuLayerAdd"
        Me.mnuLayerAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuLayerAdd.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerAdd.Text = "&Add Layer"
        Me.mnuLayerAdd.ToolTipText = "Open shape file and add as layer to map"
        '
        'mnuLayerRemove
        '
        Me.mnuLayerRemove.Image = CType(resources.GetObject("mnuLayerRemove.Image"), System.Drawing.Image)
        Me.mnuLayerRemove.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLayerRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerRemove.Name = "mnuLayerRemove"
        Me.mnuLayerRemove.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuLayerRemove.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerRemove.Text = "&Remove Layer"
        Me.mnuLayerRemove.ToolTipText = "Remove selected layer from map"
        '
        'mnuLayerRemoveAll
        '
        Me.mnuLayerRemoveAll.Image = CType(resources.GetObject("mnuLayerRemoveAll.Image"), System.Drawing.Image)
        Me.mnuLayerRemoveAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLayerRemoveAll.Name = "mnuLayerRemoveAll"
        Me.mnuLayerRemoveAll.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerRemoveAll.Text = "Remo&ve All"
        Me.mnuLayerRemoveAll.ToolTipText = "Remove all layers from map"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerEdit
        '
        Me.mnuLayerEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerEditCreateVector, Me.mnuLayerEditFields, Me.mnuLayerEditAddShape, Me.mnuLayerEditDeleteShape, Me.ToolStripMenuItem5, Me.mnuLayerEditCreateRaster, Me.mnuLayerEditClipRaster, Me.ToolStripSeparator11, Me.mnuLayerEditCreateGrid, Me.mnuLayerEditClipGrid})
        Me.mnuLayerEdit.Image = CType(resources.GetObject("mnuLayerEdit.Image"), System.Drawing.Image)
        Me.mnuLayerEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLayerEdit.Name = "mnuLayerEdit"
        Me.mnuLayerEdit.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerEdit.Text = "Create/&Edit Layer"
        '
        'mnuLayerEditCreateVector
        '
        Me.mnuLayerEditCreateVector.Image = CType(resources.GetObject("mnuLayerEditCreateVector.Image"), System.Drawing.Image)
        Me.mnuLayerEditCreateVector.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerEditCreateVector.Name = "mnuLayerEditCreateVector"
        Me.mnuLayerEditCreateVector.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditCreateVector.Text = "Create &Vector Layer..."
        Me.mnuLayerEditCreateVector.ToolTipText = "Create a new polygon, polyline, or point vector layer and save to Shape file"
        '
        'mnuLayerEditFields
        '
        Me.mnuLayerEditFields.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerEditFieldsAdd, Me.mnuLayerEditFieldsRemove, Me.mnuLayerEditFieldsRename})
        Me.mnuLayerEditFields.Image = CType(resources.GetObject("mnuLayerEditFields.Image"), System.Drawing.Image)
        Me.mnuLayerEditFields.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerEditFields.Name = "mnuLayerEditFields"
        Me.mnuLayerEditFields.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditFields.Text = "A&ttribute Fields"
        '
        'mnuLayerEditFieldsAdd
        '
        Me.mnuLayerEditFieldsAdd.Name = "mnuLayerEditFieldsAdd"
        Me.mnuLayerEditFieldsAdd.Size = New System.Drawing.Size(126, 22)
        Me.mnuLayerEditFieldsAdd.Text = "&Add..."
        '
        'mnuLayerEditFieldsRemove
        '
        Me.mnuLayerEditFieldsRemove.Name = "mnuLayerEditFieldsRemove"
        Me.mnuLayerEditFieldsRemove.Size = New System.Drawing.Size(126, 22)
        Me.mnuLayerEditFieldsRemove.Text = "&Remove..."
        '
        'mnuLayerEditFieldsRename
        '
        Me.mnuLayerEditFieldsRename.Name = "mnuLayerEditFieldsRename"
        Me.mnuLayerEditFieldsRename.Size = New System.Drawing.Size(126, 22)
        Me.mnuLayerEditFieldsRename.Text = "Re&name..."
        '
        'mnuLayerEditAddShape
        '
        Me.mnuLayerEditAddShape.BackColor = System.Drawing.SystemColors.Control
        Me.mnuLayerEditAddShape.Image = CType(resources.GetObject("mnuLayerEditAddShape.Image"), System.Drawing.Image)
        Me.mnuLayerEditAddShape.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerEditAddShape.Name = "mnuLayerEditAddShape"
        Me.mnuLayerEditAddShape.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditAddShape.Text = "&Add Shape"
        Me.mnuLayerEditAddShape.Visible = False
        '
        'mnuLayerEditDeleteShape
        '
        Me.mnuLayerEditDeleteShape.Image = CType(resources.GetObject("mnuLayerEditDeleteShape.Image"), System.Drawing.Image)
        Me.mnuLayerEditDeleteShape.Name = "mnuLayerEditDeleteShape"
        Me.mnuLayerEditDeleteShape.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditDeleteShape.Text = "&Delete Selected"
        Me.mnuLayerEditDeleteShape.Visible = False
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(181, 6)
        '
        'mnuLayerEditCreateRaster
        '
        Me.mnuLayerEditCreateRaster.Image = CType(resources.GetObject("mnuLayerEditCreateRaster.Image"), System.Drawing.Image)
        Me.mnuLayerEditCreateRaster.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerEditCreateRaster.Name = "mnuLayerEditCreateRaster"
        Me.mnuLayerEditCreateRaster.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditCreateRaster.Text = "Create &Raster Layer..."
        Me.mnuLayerEditCreateRaster.ToolTipText = "Create a new raster layer based on information in a Vector layer"
        '
        'mnuLayerEditClipRaster
        '
        Me.mnuLayerEditClipRaster.Name = "mnuLayerEditClipRaster"
        Me.mnuLayerEditClipRaster.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditClipRaster.Text = "&Clip Raster..."
        Me.mnuLayerEditClipRaster.ToolTipText = "Clip raster to polygon layer"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(181, 6)
        Me.ToolStripSeparator11.Visible = False
        '
        'mnuLayerEditCreateGrid
        '
        Me.mnuLayerEditCreateGrid.Image = CType(resources.GetObject("mnuLayerEditCreateGrid.Image"), System.Drawing.Image)
        Me.mnuLayerEditCreateGrid.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerEditCreateGrid.Name = "mnuLayerEditCreateGrid"
        Me.mnuLayerEditCreateGrid.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditCreateGrid.Text = "Create &Grid Layer..."
        Me.mnuLayerEditCreateGrid.ToolTipText = "Create grid layer using information in vector layer"
        '
        'mnuLayerEditClipGrid
        '
        Me.mnuLayerEditClipGrid.Image = CType(resources.GetObject("mnuLayerEditClipGrid.Image"), System.Drawing.Image)
        Me.mnuLayerEditClipGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerEditClipGrid.Name = "mnuLayerEditClipGrid"
        Me.mnuLayerEditClipGrid.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditClipGrid.Text = "&Clip Grid Layer..."
        Me.mnuLayerEditClipGrid.ToolTipText = "Clip an existing grid layer using an existing polygon layer"
        '
        'mnuLayerSave
        '
        Me.mnuLayerSave.Image = CType(resources.GetObject("mnuLayerSave.Image"), System.Drawing.Image)
        Me.mnuLayerSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLayerSave.Name = "mnuLayerSave"
        Me.mnuLayerSave.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerSave.Text = "Sa&ve Shape File As..."
        Me.mnuLayerSave.ToolTipText = "Save currently selected file as new shapefile"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerBasemap
        '
        Me.mnuLayerBasemap.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerBasemapOpacity, Me.mnuLayerBasemapSep})
        Me.mnuLayerBasemap.Image = CType(resources.GetObject("mnuLayerBasemap.Image"), System.Drawing.Image)
        Me.mnuLayerBasemap.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuLayerBasemap.Name = "mnuLayerBasemap"
    End Sub

End Class
