Partial Class frmGIS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGIS))
        '
        'mnuLayerBasemap
        '
        mnuLayerBasemap.Size = New System.Drawing.Size(235, 22)
        mnuLayerBasemap.Text = "&Web Basemaps"
        '
        'mnuLayerBasemapOpacity
        '
        mnuLayerBasemapOpacity.Name = "mnuLayerBasemapOpacity"
        mnuLayerBasemapOpacity.Size = New System.Drawing.Size(194, 22)
        mnuLayerBasemapOpacity.Text = "Set Basemap &Opacity..."
        mnuLayerBasemapOpacity.ToolTipText = "Set the degree of opacity; if less than 100," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "basemap is semi-transparent and you can" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "see layers beneath it."
        '
        'mnuLayerBasemapSep
        '
        mnuLayerBasemapSep.Name = "mnuLayerBasemapSep"
        mnuLayerBasemapSep.Size = New System.Drawing.Size(191, 6)
        '
        'mnuLayerDownload
        '
        mnuLayerDownload.Image = CType(resources.GetObject("mnuLayerDownload.Image"), System.Drawing.Image)
        mnuLayerDownload.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuLayerDownload.Name = "mnuLayerDownload"
        mnuLayerDownload.Size = New System.Drawing.Size(235, 22)
        mnuLayerDownload.Text = "Download &Layers..."
        mnuLayerDownload.ToolTipText = "Download GIS layers from the Internet and add to map"
        mnuLayerDownload.Visible = False
        '
        'ToolStripSeparator20
        '
        ToolStripSeparator20.Name = "ToolStripSeparator20"
        ToolStripSeparator20.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerShowAll
        '
        mnuLayerShowAll.Image = CType(resources.GetObject("mnuLayerShowAll.Image"), System.Drawing.Image)
        mnuLayerShowAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuLayerShowAll.Name = "mnuLayerShowAll"
        mnuLayerShowAll.Size = New System.Drawing.Size(235, 22)
        mnuLayerShowAll.Text = "&Show All"
        mnuLayerShowAll.ToolTipText = "Turn on visibility for all layers"
        '
        'mnuLayerHideAll
        '
        mnuLayerHideAll.Image = CType(resources.GetObject("mnuLayerHideAll.Image"), System.Drawing.Image)
        mnuLayerHideAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuLayerHideAll.Name = "mnuLayerHideAll"
        mnuLayerHideAll.Size = New System.Drawing.Size(235, 22)
        mnuLayerHideAll.Text = "&Hide All"
        mnuLayerHideAll.ToolTipText = "Turn off visibility for all layers"
        '
        'ToolStripSeparator24
        '
        ToolStripSeparator24.Name = "ToolStripSeparator24"
        ToolStripSeparator24.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerExpandAll
        '
        mnuLayerExpandAll.Image = CType(resources.GetObject("mnuLayerExpandAll.Image"), System.Drawing.Image)
        mnuLayerExpandAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuLayerExpandAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuLayerExpandAll.Name = "mnuLayerExpandAll"
        mnuLayerExpandAll.Size = New System.Drawing.Size(235, 22)
        mnuLayerExpandAll.Text = "E&xpand All"
        mnuLayerExpandAll.ToolTipText = "Expand all legend entries"
        '
        'mnuLayerCollapseAll
        '
        mnuLayerCollapseAll.Image = CType(resources.GetObject("mnuLayerCollapseAll.Image"), System.Drawing.Image)
        mnuLayerCollapseAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuLayerCollapseAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuLayerCollapseAll.Name = "mnuLayerCollapseAll"
        mnuLayerCollapseAll.Size = New System.Drawing.Size(235, 22)
        mnuLayerCollapseAll.Text = "&Collapse All"
        mnuLayerCollapseAll.ToolTipText = "Collapse all legend entries to layer names"
        '
        'toolStripSeparator2
        '
        toolStripSeparator2.Name = "toolStripSeparator2"
        toolStripSeparator2.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerTop
        '
        mnuLayerTop.Image = CType(resources.GetObject("mnuLayerTop.Image"), System.Drawing.Image)
        mnuLayerTop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuLayerTop.Name = "mnuLayerTop"
        mnuLayerTop.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        mnuLayerTop.Size = New System.Drawing.Size(235, 22)
        mnuLayerTop.Text = "Move to &Top"
        mnuLayerTop.ToolTipText = "Move selected layer to top of list"
        '
        'mnuLayerUp
        '
        mnuLayerUp.Image = CType(resources.GetObject("mnuLayerUp.Image"), System.Drawing.Image)
        mnuLayerUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuLayerUp.Name = "mnuLayerUp"
        mnuLayerUp.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        mnuLayerUp.Size = New System.Drawing.Size(235, 22)
        mnuLayerUp.Text = "Move &Up"
        mnuLayerUp.ToolTipText = "Move selected layer one position up in list"
        '
        'mnuLayerDown
        '
        mnuLayerDown.Image = CType(resources.GetObject("mnuLayerDown.Image"), System.Drawing.Image)
        mnuLayerDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuLayerDown.Name = "mnuLayerDown"
        mnuLayerDown.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        mnuLayerDown.Size = New System.Drawing.Size(235, 22)
        mnuLayerDown.Text = "Move &Down"
        mnuLayerDown.ToolTipText = "Move selected layer one position down in list"
        '
        'mnuLayerBot
        '
        mnuLayerBot.Image = CType(resources.GetObject("mnuLayerBot.Image"), System.Drawing.Image)
        mnuLayerBot.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        mnuLayerBot.Name = "mnuLayerBot"
        mnuLayerBot.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        mnuLayerBot.Size = New System.Drawing.Size(235, 22)
        mnuLayerBot.Text = "Move &Bottom"
        '
        'mnuEdit
        '
        mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {UndoToolStripMenuItem, RedoToolStripMenuItem, toolStripSeparator3, CutToolStripMenuItem, CopyToolStripMenuItem, PasteToolStripMenuItem, toolStripSeparator4, SelectAllToolStripMenuItem})
        mnuEdit.Name = "mnuEdit"
        mnuEdit.Size = New System.Drawing.Size(39, 20)
        mnuEdit.Text = "&Edit"
        mnuEdit.Visible = False
        '
        'UndoToolStripMenuItem
        '
        UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        UndoToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        UndoToolStripMenuItem.Text = "&Undo"
        '
        'RedoToolStripMenuItem
        '
        RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        RedoToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        RedoToolStripMenuItem.Text = "&Redo"
        '
        'toolStripSeparator3
        '
        toolStripSeparator3.Name = "toolStripSeparator3"
        toolStripSeparator3.Size = New System.Drawing.Size(141, 6)
        '
        'CutToolStripMenuItem
        '
        CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        CutToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        CopyToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        PasteToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        PasteToolStripMenuItem.Text = "&Paste"
        '
        'toolStripSeparator4
        '
        toolStripSeparator4.Name = "toolStripSeparator4"
        toolStripSeparator4.Size = New System.Drawing.Size(141, 6)
        '
        'SelectAllToolStripMenuItem
        '
        SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        SelectAllToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        SelectAllToolStripMenuItem.Text = "Select &All"
        '
        'mnuSelect
        '
        mnuSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuSelectObjects, mnuSelectByAttribute, mnuSelectByXSect, mnuSelectByPolyline, mnuSelectByLayer, mnuSelectByFile, mnuSelectSave, sepSelectCopy, mnuSelectCopy, ToolStripSeparator30, mnuSelectClear})
        mnuSelect.Name = "mnuSelect"
        mnuSelect.Size = New System.Drawing.Size(50, 20)
        mnuSelect.Text = "&Select"
        '
        'mnuSelectObjects
        '
        mnuSelectObjects.Image = CType(resources.GetObject("mnuSelectObjects.Image"), System.Drawing.Image)
        mnuSelectObjects.Name = "mnuSelectObjects"
        mnuSelectObjects.Size = New System.Drawing.Size(184, 26)
        mnuSelectObjects.Text = "Select &Objects"
        mnuSelectObjects.ToolTipText = "Enter selection mode where you can display information about objects you select"
        '
        'mnuSelectByAttribute
        '
        mnuSelectByAttribute.Image = CType(resources.GetObject("mnuSelectByAttribute.Image"), System.Drawing.Image)
        mnuSelectByAttribute.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuSelectByAttribute.Name = "mnuSelectByAttribute"
        mnuSelectByAttribute.Size = New System.Drawing.Size(184, 26)
        mnuSelectByAttribute.Text = "Select by &Attribute..."
        mnuSelectByAttribute.ToolTipText = "Select one or more objects based on " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the value of one or more attributes"
        mnuSelectByAttribute.Visible = False
        '
        'mnuSelectByXSect
        '
        mnuSelectByXSect.Image = CType(resources.GetObject("mnuSelectByXSect.Image"), System.Drawing.Image)
        mnuSelectByXSect.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuSelectByXSect.Name = "mnuSelectByXSect"
        mnuSelectByXSect.Size = New System.Drawing.Size(184, 26)
        mnuSelectByXSect.Text = "Select by &XSect..."
        mnuSelectByXSect.ToolTipText = "Select objects by drawing cross section line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Can also just h" & "old Shift key and drag mouse)"
        '
        'mnuSelectByPolyline
        '
        mnuSelectByPolyline.Image = CType(resources.GetObject("mnuSelectByPolyline.Image"), System.Drawing.Image)
        mnuSelectByPolyline.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuSelectByPolyline.Name = "mnuSelectByPolyline"
        mnuSelectByPolyline.Size = New System.Drawing.Size(184, 26)
        mnuSelectByPolyline.Text = "Select by &Polyline..."
        mnuSelectByPolyline.ToolTipText = "Select objects by drawing polyline"
        '
        'mnuSelectByLayer
        '
        mnuSelectByLayer.Image = CType(resources.GetObject("mnuSelectByLayer.Image"), System.Drawing.Image)
        mnuSelectByLayer.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuSelectByLayer.Name = "mnuSelectByLayer"
        mnuSelectByLayer.Size = New System.Drawing.Size(184, 26)
        mnuSelectByLayer.Text = "Select by &Layer..."
        mnuSelectByLayer.ToolTipText = "Select objects that intersect polygons or polylines on specified layer"
        '
        'mnuSelectByFile
        '
        mnuSelectByFile.Image = CType(resources.GetObject("mnuSelectByFile.Image"), System.Drawing.Image)
        mnuSelectByFile.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuSelectByFile.Name = "mnuSelectByFile"
        mnuSelectByFile.Size = New System.Drawing.Size(184, 26)
        mnuSelectByFile.Text = "Select by &File..."
        mnuSelectByFile.ToolTipText = "Select objects by reading I,J,K (or ID) values from text file"
        '
        'mnuSelectSave
        '
        mnuSelectSave.Image = CType(resources.GetObject("mnuSelectSave.Image"), System.Drawing.Image)
        mnuSelectSave.Name = "mnuSelectSave"
        mnuSelectSave.Size = New System.Drawing.Size(184, 26)
        mnuSelectSave.Text = "Sa&ve Selected As..."
        mnuSelectSave.ToolTipText = "Save selected objects as a new shape file; alternatively, you can save I,J,K (or " & "ID) indices to a text file which can be used again later"
        '
        'sepSelectCopy
        '
        sepSelectCopy.Name = "sepSelectCopy"
        sepSelectCopy.Size = New System.Drawing.Size(181, 6)
        '
        'mnuSelectCopy
        '
        mnuSelectCopy.Image = CType(resources.GetObject("mnuSelectCopy.Image"), System.Drawing.Image)
        mnuSelectCopy.Name = "mnuSelectCopy"
        mnuSelectCopy.Size = New System.Drawing.Size(184, 26)
        mnuSelectCopy.Text = "&Copy to Clipboard"
        mnuSelectCopy.ToolTipText = "Copy list of selected stations to clipboard" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "suitable for pasting into Advanced" & " Query" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "form in WRDB"
        '
        'ToolStripSeparator30
        '
        ToolStripSeparator30.Name = "ToolStripSeparator30"
        ToolStripSeparator30.Size = New System.Drawing.Size(181, 6)
        '
        'mnuSelectClear
        '
        mnuSelectClear.Name = "mnuSelectClear"
        mnuSelectClear.Size = New System.Drawing.Size(184, 26)
        mnuSelectClear.Text = "&Clear Selection"
        mnuSelectClear.ToolTipText = "Clear all selected objects"
        '
        'mnuData
        '
        mnuData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuDataOpen, mnuDataOpenTable, mnuDataClose, mnuDataConfig, mnuDataSepOpen, mnuDataLayer, mnuDataVariable, mnuDataAggregation, mnuDataStatistic, mnuDataDateTime, mnuDataGrid})
        mnuData.Name = "mnuData"
        mnuData.Size = New System.Drawing.Size(43, 20)
        mnuData.Text = "&Data"
        '
        'mnuDataOpen
        '
        mnuDataOpen.Image = CType(resources.GetObject("mnuDataOpen.Image"), System.Drawing.Image)
        mnuDataOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuDataOpen.Name = "mnuDataOpen"
        mnuDataOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        mnuDataOpen.Size = New System.Drawing.Size(211, 22)
        mnuDataOpen.Text = "Open Data &File..."
        mnuDataOpen.ToolTipText = "Open an existing data file or table that contains data to be displayed"
        '
        'mnuDataOpenTable
        '
        mnuDataOpenTable.Image = CType(resources.GetObject("mnuDataOpenTable.Image"), System.Drawing.Image)
        mnuDataOpenTable.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuDataOpenTable.Name = "mnuDataOpenTable"
        mnuDataOpenTable.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        mnuDataOpenTable.Size = New System.Drawing.Size(211, 22)
        mnuDataOpenTable.Text = "Open Data &Table..."
        mnuDataOpenTable.ToolTipText = "Open an existing WRDB or other table or data file (.mdb,.xls,.fdb,.sdb,.sdf) using" & " advanced form"
        mnuDataOpenTable.Visible = False
        '
        'mnuDataClose
        '
        mnuDataClose.Image = CType(resources.GetObject("mnuDataClose.Image"), System.Drawing.Image)
        mnuDataClose.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDataClose.Name = "mnuDataClose"
        mnuDataClose.Size = New System.Drawing.Size(211, 22)
        mnuDataClose.Text = "Close Data Ta&ble"
        mnuDataClose.ToolTipText = "Close the open data file/table and disconnect it from its layer"
        '
        'mnuDataConfig
        '
        mnuDataConfig.Image = CType(resources.GetObject("mnuDataConfig.Image"), System.Drawing.Image)
        mnuDataConfig.Name = "mnuDataConfig"
        mnuDataConfig.Size = New System.Drawing.Size(211, 22)
        mnuDataConfig.Text = "&Configure..."
        mnuDataConfig.ToolTipText = "Reconfigure connection between layer and data table"
        '
        'mnuDataSepOpen
        '
        mnuDataSepOpen.Name = "mnuDataSepOpen"
        mnuDataSepOpen.Size = New System.Drawing.Size(208, 6)
        '
        'mnuDataLayer
        '
        mnuDataLayer.Image = CType(resources.GetObject("mnuDataLayer.Image"), System.Drawing.Image)
        mnuDataLayer.Name = "mnuDataLayer"
        mnuDataLayer.Size = New System.Drawing.Size(211, 22)
        mnuDataLayer.Text = "&Layer"
        '
        'mnuDataVariable
        '
        mnuDataVariable.Image = CType(resources.GetObject("mnuDataVariable.Image"), System.Drawing.Image)
        mnuDataVariable.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDataVariable.Name = "mnuDataVariable"
        mnuDataVariable.Size = New System.Drawing.Size(211, 22)
        mnuDataVariable.Text = "&Variable"
        '
        'mnuDataAggregation
        '
        mnuDataAggregation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuAggregatePOR, mnuAggregateNone, mnuAggregateHour, mnuAggregateDay, mnuAggregateMonth, mnuAggregateGrowing, mnuAggregateAnnual})
        mnuDataAggregation.Image = CType(resources.GetObject("mnuDataAggregation.Image"), System.Drawing.Image)
        mnuDataAggregation.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDataAggregation.Name = "mnuDataAggregation"
        mnuDataAggregation.Size = New System.Drawing.Size(211, 22)
        mnuDataAggregation.Text = "&Aggregation"
        mnuDataAggregation.ToolTipText = "Select how or whether time series data will be aggregated for animation"
        '
        'mnuAggregatePOR
        '
        mnuAggregatePOR.Name = "mnuAggregatePOR"
        mnuAggregatePOR.Size = New System.Drawing.Size(162, 22)
        mnuAggregatePOR.Text = "&Period of Record"
        mnuAggregatePOR.ToolTipText = "The entire period of record will be aggregated into a single summary; this will di" & "sable your ability to perform animation"
        '
        'mnuAggregateNone
        '
        mnuAggregateNone.Name = "mnuAggregateNone"
        mnuAggregateNone.Size = New System.Drawing.Size(162, 22)
        mnuAggregateNone.Text = "&None"
        mnuAggregateNone.ToolTipText = "No aggregation is performed; raw time steps are used"
        '
        'mnuAggregateHour
        '
        mnuAggregateHour.Name = "mnuAggregateHour"
        mnuAggregateHour.Size = New System.Drawing.Size(162, 22)
        mnuAggregateHour.Text = "&Hour"
        '
        'mnuAggregateDay
        '
        mnuAggregateDay.Name = "mnuAggregateDay"
        mnuAggregateDay.Size = New System.Drawing.Size(162, 22)
        mnuAggregateDay.Text = "&Day"
        '
        'mnuAggregateMonth
        '
        mnuAggregateMonth.Name = "mnuAggregateMonth"
        mnuAggregateMonth.Size = New System.Drawing.Size(162, 22)
        mnuAggregateMonth.Text = "&Month"
        mnuAggregateMonth.ToolTipText = "Data are aggregated into months"
        '
        'mnuAggregateGrowing
        '
        mnuAggregateGrowing.Name = "mnuAggregateGrowing"
        mnuAggregateGrowing.Size = New System.Drawing.Size(162, 22)
        mnuAggregateGrowing.Text = "&Growing Season"
        mnuAggregateGrowing.ToolTipText = "Data are aggregated into years, but only data within the growing season is includ" & "ed"
        '
        'mnuAggregateAnnual
        '
        mnuAggregateAnnual.Name = "mnuAggregateAnnual"
        mnuAggregateAnnual.Size = New System.Drawing.Size(162, 22)
        mnuAggregateAnnual.Text = "&Annual"
        mnuAggregateAnnual.ToolTipText = "Data are aggregated into years"
        '
        'mnuDataStatistic
        '
        mnuDataStatistic.Image = CType(resources.GetObject("mnuDataStatistic.Image"), System.Drawing.Image)
        mnuDataStatistic.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDataStatistic.Name = "mnuDataStatistic"
        mnuDataStatistic.Size = New System.Drawing.Size(211, 22)
        mnuDataStatistic.Text = "&Display Statistic"
        mnuDataStatistic.ToolTipText = "Select the station type or PCode to display"
        '
        'mnuDataDateTime
        '
        mnuDataDateTime.Image = CType(resources.GetObject("mnuDataDateTime.Image"), System.Drawing.Image)
        mnuDataDateTime.Name = "mnuDataDateTime"
        mnuDataDateTime.Size = New System.Drawing.Size(211, 22)
        mnuDataDateTime.Text = "Date-&Time..."
        mnuDataDateTime.Visible = False
        '
        'mnuDataGrid
        '
        mnuDataGrid.Image = CType(resources.GetObject("mnuDataGrid.Image"), System.Drawing.Image)
        mnuDataGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        mnuDataGrid.Name = "mnuDataGrid"
        mnuDataGrid.Size = New System.Drawing.Size(211, 22)
        mnuDataGrid.Text = "Dynamic &Grid Layer..."
        mnuDataGrid.ToolTipText = "Enable and configure a dynamic grid that displays stations data"
        mnuDataGrid.Visible = False
        '
        'mnuDraw
        '
        mnuDraw.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuDrawArrow, mnuDrawLine, mnuDrawBox, mnuDrawEllipse, mnuDrawTextbox, ToolStripSeparator33, mnuDrawColor, mnuDrawWidth, ToolStripSeparator34, mnuDrawDeleteAll, mnuDrawHideAll, mnuDrawShowAll})
        mnuDraw.Name = "mnuDraw"
        mnuDraw.Size = New System.Drawing.Size(46, 20)
        mnuDraw.Text = "Dra&w"
        '
        'mnuDrawArrow
        '
        mnuDrawArrow.Image = CType(resources.GetObject("mnuDrawArrow.Image"), System.Drawing.Image)
        mnuDrawArrow.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawArrow.Name = "mnuDrawArrow"
        mnuDrawArrow.Size = New System.Drawing.Size(140, 22)
        mnuDrawArrow.Text = "&Arrow"
        mnuDrawArrow.ToolTipText = "Draw arrow on graph (note, second point is arrowhead)"
        '
        'mnuDrawLine
        '
        mnuDrawLine.Image = CType(resources.GetObject("mnuDrawLine.Image"), System.Drawing.Image)
        mnuDrawLine.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawLine.Name = "mnuDrawLine"
        mnuDrawLine.Size = New System.Drawing.Size(140, 22)
        mnuDrawLine.Text = "&Line"
        mnuDrawLine.ToolTipText = "Draw line on graph"
        '
        'mnuDrawBox
        '
        mnuDrawBox.Image = CType(resources.GetObject("mnuDrawBox.Image"), System.Drawing.Image)
        mnuDrawBox.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawBox.Name = "mnuDrawBox"
        mnuDrawBox.Size = New System.Drawing.Size(140, 22)
        mnuDrawBox.Text = "&Box"
        mnuDrawBox.ToolTipText = "Draw box on graph"
        '
        'mnuDrawEllipse
        '
        mnuDrawEllipse.Image = CType(resources.GetObject("mnuDrawEllipse.Image"), System.Drawing.Image)
        mnuDrawEllipse.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawEllipse.Name = "mnuDrawEllipse"
        mnuDrawEllipse.Size = New System.Drawing.Size(140, 22)
        mnuDrawEllipse.Text = "&Ellipse"
        mnuDrawEllipse.ToolTipText = "Draw ellipse on graph"
        '
        'mnuDrawTextbox
        '
        mnuDrawTextbox.Image = CType(resources.GetObject("mnuDrawTextbox.Image"), System.Drawing.Image)
        mnuDrawTextbox.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawTextbox.Name = "mnuDrawTextbox"
        mnuDrawTextbox.Size = New System.Drawing.Size(140, 22)
        mnuDrawTextbox.Text = "&Textbox"
        mnuDrawTextbox.ToolTipText = "Draw textbox on graph"
        '
        'ToolStripSeparator33
        '
        ToolStripSeparator33.Name = "ToolStripSeparator33"
        ToolStripSeparator33.Size = New System.Drawing.Size(137, 6)
        '
        'mnuDrawColor
        '
        mnuDrawColor.Image = CType(resources.GetObject("mnuDrawColor.Image"), System.Drawing.Image)
        mnuDrawColor.Name = "mnuDrawColor"
        mnuDrawColor.Size = New System.Drawing.Size(140, 22)
        mnuDrawColor.Text = "Line &Color..."
        mnuDrawColor.ToolTipText = "Set color for subsequent objects"
        '
        'mnuDrawWidth
        '
        mnuDrawWidth.Image = CType(resources.GetObject("mnuDrawWidth.Image"), System.Drawing.Image)
        mnuDrawWidth.ImageTransparentColor = System.Drawing.Color.Fuchsia
        mnuDrawWidth.Name = "mnuDrawWidth"
        mnuDrawWidth.Size = New System.Drawing.Size(140, 22)
        mnuDrawWidth.Text = "Line &Width..."
        mnuDrawWidth.ToolTipText = "Set line width for subsequent objects"
        '
        'ToolStripSeparator34
        '
        ToolStripSeparator34.Name = "ToolStripSeparator34"
        ToolStripSeparator34.Size = New System.Drawing.Size(137, 6)
        '
        'mnuDrawDeleteAll
        '
        mnuDrawDeleteAll.Image = CType(resources.GetObject("mnuDrawDeleteAll.Image"), System.Drawing.Image)
        mnuDrawDeleteAll.Name = "mnuDrawDeleteAll"
        mnuDrawDeleteAll.Size = New System.Drawing.Size(140, 22)
        mnuDrawDeleteAll.Text = "&Delete All"
        mnuDrawDeleteAll.ToolTipText = "Delete all drawing objects" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note: right-click on objects" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to delete individually"
        '
        'mnuDrawHideAll
        '
        mnuDrawHideAll.Image = CType(resources.GetObject("mnuDrawHideAll.Image"), System.Drawing.Image)
        mnuDrawHideAll.ImageTransparentColor = System.Drawing.Color.Silver
        mnuDrawHideAll.Name = "mnuDrawHideAll"
        mnuDrawHideAll.Size = New System.Drawing.Size(140, 22)
        mnuDrawHideAll.Text = "&Hide All"
        mnuDrawHideAll.ToolTipText = "Hide all drawing objects"
        '
        'mnuDrawShowAll
        '
        mnuDrawShowAll.Image = CType(resources.GetObject("mnuDrawShowAll.Image"), System.Drawing.Image)
        mnuDrawShowAll.ImageTransparentColor = System.Drawing.Color.Silver
        mnuDrawShowAll.Name = "mnuDrawShowAll"
        mnuDrawShowAll.Size = New System.Drawing.Size(140, 22)
        mnuDrawShowAll.Text = "&Show All"
        mnuDrawShowAll.ToolTipText = "Show all drawing objects"
        '
        'mnuGraph
        '
        mnuGraph.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuGraphTS, mnuGraphSepTS, mnuGraphLong, mnuGraphDepth, mnuGraphWidth, mnuGraphSepProfile, mnuGraphScatter, mnuGraphFreq, mnuGraphProb, mnuGraphFlowDuration, ToolStripSeparator32, mnuGraphCombine, ToolStripSeparator28, mnuGraphArrange, mnuGraphCloseAll})
        mnuGraph.Name = "mnuGraph"
        mnuGraph.Size = New System.Drawing.Size(51, 20)
        mnuGraph.Text = "&Graph"
        '
        'mnuGraphTS
        '
        mnuGraphTS.Image = CType(resources.GetObject("mnuGraphTS.Image"), System.Drawing.Image)
        mnuGraphTS.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphTS.Name = "mnuGraphTS"
        mnuGraphTS.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        mnuGraphTS.Size = New System.Drawing.Size(250, 22)
        mnuGraphTS.Text = "&Time Series"
        mnuGraphTS.ToolTipText = "Display time series graph"
        '
        'mnuGraphSepTS
        '
        mnuGraphSepTS.Name = "mnuGraphSepTS"
        mnuGraphSepTS.Size = New System.Drawing.Size(247, 6)
        '
        'mnuGraphLong
        '
        mnuGraphLong.Image = CType(resources.GetObject("mnuGraphLong.Image"), System.Drawing.Image)
        mnuGraphLong.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphLong.Name = "mnuGraphLong"
        mnuGraphLong.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        mnuGraphLong.Size = New System.Drawing.Size(250, 22)
        mnuGraphLong.Text = "&Longitudinal Profile"
        mnuGraphLong.ToolTipText = "Display longitudinal profile graph"
        '
        'mnuGraphDepth
        '
        mnuGraphDepth.Image = CType(resources.GetObject("mnuGraphDepth.Image"), System.Drawing.Image)
        mnuGraphDepth.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphDepth.Name = "mnuGraphDepth"
        mnuGraphDepth.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        mnuGraphDepth.Size = New System.Drawing.Size(250, 22)
        mnuGraphDepth.Text = "&Depth Profile"
        mnuGraphDepth.ToolTipText = "Display depth profile graph"
        '
        'mnuGraphWidth
        '
        mnuGraphWidth.Image = CType(resources.GetObject("mnuGraphWidth.Image"), System.Drawing.Image)
        mnuGraphWidth.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphWidth.Name = "mnuGraphWidth"
        mnuGraphWidth.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        mnuGraphWidth.Size = New System.Drawing.Size(250, 22)
        mnuGraphWidth.Text = "&Width Profile"
        mnuGraphWidth.ToolTipText = "Display width profile graph"
        '
        'mnuGraphSepProfile
        '
        mnuGraphSepProfile.Name = "mnuGraphSepProfile"
        mnuGraphSepProfile.Size = New System.Drawing.Size(247, 6)
        '
        'mnuGraphScatter
        '
        mnuGraphScatter.Image = CType(resources.GetObject("mnuGraphScatter.Image"), System.Drawing.Image)
        mnuGraphScatter.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphScatter.Name = "mnuGraphScatter"
        mnuGraphScatter.Size = New System.Drawing.Size(250, 22)
        mnuGraphScatter.Text = "&Scatter Plot"
        mnuGraphScatter.ToolTipText = "Display scatter plot graph"
        '
        'mnuGraphFreq
        '
        mnuGraphFreq.Image = CType(resources.GetObject("mnuGraphFreq.Image"), System.Drawing.Image)
        mnuGraphFreq.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphFreq.Name = "mnuGraphFreq"
        mnuGraphFreq.Size = New System.Drawing.Size(250, 22)
        mnuGraphFreq.Text = "&Frequency Histogram"
        mnuGraphFreq.ToolTipText = "Display frequency histogram graph"
        '
        'mnuGraphProb
        '
        mnuGraphProb.Image = CType(resources.GetObject("mnuGraphProb.Image"), System.Drawing.Image)
        mnuGraphProb.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphProb.Name = "mnuGraphProb"
        mnuGraphProb.Size = New System.Drawing.Size(250, 22)
        mnuGraphProb.Text = "&Probability Plot"
        mnuGraphProb.ToolTipText = "Display cumulative probability graph"
        '
        'mnuGraphFlowDuration
        '
        mnuGraphFlowDuration.Image = CType(resources.GetObject("mnuGraphFlowDuration.Image"), System.Drawing.Image)
        mnuGraphFlowDuration.ImageTransparentColor = System.Drawing.Color.Silver
        mnuGraphFlowDuration.Name = "mnuGraphFlowDuration"
        mnuGraphFlowDuration.Size = New System.Drawing.Size(250, 22)
        mnuGraphFlowDuration.Text = "L&oad-Duration"
        mnuGraphFlowDuration.ToolTipText = "Display load- or flow-duration graph"
        '
        'ToolStripSeparator32
        '
        ToolStripSeparator32.Name = "ToolStripSeparator32"
        ToolStripSeparator32.Size = New System.Drawing.Size(247, 6)
        '
        'mnuGraphCombine
        '
        mnuGraphCombine.CheckOnClick = True
        mnuGraphCombine.Image = CType(resources.GetObject("mnuGraphCombine.Image"), System.Drawing.Image)
        mnuGraphCombine.Name = "mnuGraphCombine"
        mnuGraphCombine.Size = New System.Drawing.Size(250, 22)
        mnuGraphCombine.Text = "Com&bine Station Data"
        mnuGraphCombine.ToolTipText = "When checked data from all selected stations " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "will be combined into a single seri" & "es for " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "subsequent graphs you create."
        '
        'ToolStripSeparator28
        '
        ToolStripSeparator28.Name = "ToolStripSeparator28"
        ToolStripSeparator28.Size = New System.Drawing.Size(247, 6)
        '
        'mnuGraphArrange
        '
        mnuGraphArrange.Image = CType(resources.GetObject("mnuGraphArrange.Image"), System.Drawing.Image)
        mnuGraphArrange.Name = "mnuGraphArrange"
        mnuGraphArrange.Size = New System.Drawing.Size(250, 22)
        mnuGraphArrange.Text = "&Arrange Windows"
        '
        'mnuGraphCloseAll
        '
        mnuGraphCloseAll.Image = CType(resources.GetObject("mnuGraphCloseAll.Image"), System.Drawing.Image)
        mnuGraphCloseAll.Name = "mnuGraphCloseAll"
        mnuGraphCloseAll.Size = New System.Drawing.Size(250, 22)
        mnuGraphCloseAll.Text = "&Close All"
        '
        'mnuTools
        '
        mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuToolsMeasure, ToolStripSeparator17, mnuToolsProjectionChange, mnuToolsProjectionAssign, mnuToolsProjectionReproject, ToolStripSeparator19, mnuToolsWCS, ToolStripSeparator25, mnuToolsBMDUtil, ToolStripSeparator13, mnuToolsOptions})
        mnuTools.Name = "mnuTools"
        mnuTools.Size = New System.Drawing.Size(47, 20)
        mnuTools.Text = "&Tools"
        '
        'mnuToolsMeasure
        '
        mnuToolsMeasure.Image = CType(resources.GetObject("mnuToolsMeasure.Image"), System.Drawing.Image)
        mnuToolsMeasure.Name = "mnuToolsMeasure"
        mnuToolsMeasure.Size = New System.Drawing.Size(269, 22)
        mnuToolsMeasure.Text = "&Measure Distance/Area..."
        mnuToolsMeasure.ToolTipText = "Show measure distance/area form which allows you to interactively display in a va" & "riety of units"
        '
        'ToolStripSeparator17
        '
        ToolStripSeparator17.Name = "ToolStripSeparator17"
        ToolStripSeparator17.Size = New System.Drawing.Size(266, 6)
        '
        'mnuToolsProjectionChange
        '
        mnuToolsProjectionChange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuToolsProjectionWGS, mnuToolsProjectionUTM, mnuToolsProjectionOther})
        mnuToolsProjectionChange.Image = CType(resources.GetObject("mnuToolsProjectionChange.Image"), System.Drawing.Image)
        mnuToolsProjectionChange.Name = "mnuToolsProjectionChange"
        mnuToolsProjectionChange.Size = New System.Drawing.Size(269, 22)
        mnuToolsProjectionChange.Text = "&Change Map Projection..."
        mnuToolsProjectionChange.ToolTipText = "Display this map using a different projection"
        '
        'mnuToolsProjectionWGS
        '
        mnuToolsProjectionWGS.Name = "mnuToolsProjectionWGS"
        mnuToolsProjectionWGS.Size = New System.Drawing.Size(224, 22)
        mnuToolsProjectionWGS.Text = "&Latitude/Longitude (WGS84)"
        '
        'mnuToolsProjectionUTM
        '
        mnuToolsProjectionUTM.Name = "mnuToolsProjectionUTM"
        mnuToolsProjectionUTM.Size = New System.Drawing.Size(224, 22)
        mnuToolsProjectionUTM.Text = "Mercator (&UTM NAD 1983)..."
        '
    End Sub

End Class
