Partial Class frmMain
	Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        ' 
        ' tbGraphScatter
        ' 
        tbGraphScatter.Image = CType(resources.GetObject("tbGraphScatter.Image"), System.Drawing.Image)
        tbGraphScatter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbGraphScatter.ImageTransparentColor = System.Drawing.Color.Silver
        tbGraphScatter.Name = "tbGraphScatter"
        tbGraphScatter.Size = New System.Drawing.Size(23, 22)
        tbGraphScatter.Tag = "Scatter Graph"
        tbGraphScatter.Text = "Scat"
        tbGraphScatter.ToolTipText = "Display a scatter graph"
        ' 
        ' tbSepGraph
        ' 
        tbSepGraph.Name = "tbSepGraph"
        tbSepGraph.Size = New System.Drawing.Size(6, 25)
        tbSepGraph.Tag = "Graph Separator"
        tbSepGraph.Visible = False
        ' 
        ' tbGIS
        ' 
        tbGIS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbGIS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {tbGISPnts, tbGISGrid, tbGISBoth})
        tbGIS.Image = My.Resources.Resources.GIS_Points
        tbGIS.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbGIS.ImageTransparentColor = System.Drawing.Color.Magenta
        tbGIS.Name = "tbGIS"
        tbGIS.Size = New System.Drawing.Size(32, 20)
        tbGIS.Tag = "Show GIS Map"
        tbGIS.Text = "GIS"
        tbGIS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        ' 
        ' tbGISPnts
        ' 
        tbGISPnts.Image = My.Resources.Resources.GIS_Points
        tbGISPnts.ImageTransparentColor = System.Drawing.Color.Transparent
        tbGISPnts.Name = "tbGISPnts"
        tbGISPnts.Size = New System.Drawing.Size(75, 32)
        tbGISPnts.Tag = "Show GIS Points"
        tbGISPnts.Text = " Points"
        tbGISPnts.ToolTipText = "Display summary data in GIS map showing points"
        ' 
        ' tbGISGrid
        ' 
        tbGISGrid.Image = My.Resources.Resources.GIS_Grid
        tbGISGrid.ImageTransparentColor = System.Drawing.Color.Transparent
        tbGISGrid.Name = "tbGISGrid"
        tbGISGrid.Size = New System.Drawing.Size(64, 32)
        tbGISGrid.Tag = "Show GIS Grid"
        tbGISGrid.Text = " Grid"
        tbGISGrid.ToolTipText = "Display summary data in GIS map showing grid"
        ' 
        ' tbGISBoth
        ' 
        tbGISBoth.Image = My.Resources.Resources.GIS_Both
        tbGISBoth.ImageTransparentColor = System.Drawing.Color.Transparent
        tbGISBoth.Name = "tbGISBoth"
        tbGISBoth.Size = New System.Drawing.Size(113, 32)
        tbGISBoth.Tag = "Show GIS Both"
        tbGISBoth.Text = " Grid && Points"
        tbGISBoth.ToolTipText = "Display summary data in GIS map showing points & grid"
        ' 
        ' tbSepGIS
        ' 
        tbSepGIS.Name = "tbSepGIS"
        tbSepGIS.Size = New System.Drawing.Size(6, 25)
        tbSepGIS.Tag = "GIS Separator"
        ' 
        ' tbExportFile
        ' 
        tbExportFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbExportFile.Image = CType(resources.GetObject("tbExportFile.Image"), System.Drawing.Image)
        tbExportFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbExportFile.ImageTransparentColor = System.Drawing.Color.Magenta
        tbExportFile.Name = "tbExportFile"
        tbExportFile.Size = New System.Drawing.Size(23, 20)
        tbExportFile.Tag = "Export Selected Data"
        tbExportFile.Text = "Expt"
        tbExportFile.ToolTipText = "Export to selected data to a variety of formats"
        ' 
        ' tbSaveTable
        ' 
        tbSaveTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbSaveTable.Image = CType(resources.GetObject("tbSaveTable.Image"), System.Drawing.Image)
        tbSaveTable.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbSaveTable.ImageTransparentColor = System.Drawing.Color.Magenta
        tbSaveTable.Name = "tbSaveTable"
        tbSaveTable.Size = New System.Drawing.Size(23, 20)
        tbSaveTable.Tag = "Save Selected Data"
        tbSaveTable.Text = "Save"
        tbSaveTable.ToolTipText = "Save selected data to another Working table in this project"
        ' 
        ' tbSepOutput
        ' 
        tbSepOutput.Name = "tbSepOutput"
        tbSepOutput.Size = New System.Drawing.Size(6, 25)
        tbSepOutput.Tag = "Output Separator"
        ' 
        ' tbMacroRecord
        ' 
        tbMacroRecord.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbMacroRecord.Image = CType(resources.GetObject("tbMacroRecord.Image"), System.Drawing.Image)
        tbMacroRecord.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbMacroRecord.Name = "tbMacroRecord"
        tbMacroRecord.Size = New System.Drawing.Size(23, 20)
        tbMacroRecord.Tag = "Record Macro"
        tbMacroRecord.Text = "Rec"
        tbMacroRecord.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        tbMacroRecord.ToolTipText = "Record Macro"
        ' 
        ' tbSepMacro
        ' 
        tbSepMacro.Name = "tbSepMacro"
        tbSepMacro.Size = New System.Drawing.Size(6, 6)
        tbSepMacro.Tag = "Macro Separator"
        ' 
        ' tbHelpContents
        ' 
        tbHelpContents.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbHelpContents.Image = CType(resources.GetObject("tbHelpContents.Image"), System.Drawing.Image)
        tbHelpContents.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbHelpContents.ImageTransparentColor = System.Drawing.Color.Fuchsia
        tbHelpContents.Name = "tbHelpContents"
        tbHelpContents.Size = New System.Drawing.Size(23, 20)
        tbHelpContents.Tag = "Show Help Manual"
        tbHelpContents.Text = "Help"
        tbHelpContents.ToolTipText = "Display help"
        ' 
        ' tbHelpWhatsThis
        ' 
        tbHelpWhatsThis.CheckOnClick = True
        tbHelpWhatsThis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tbHelpWhatsThis.Image = CType(resources.GetObject("tbHelpWhatsThis.Image"), System.Drawing.Image)
        tbHelpWhatsThis.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        tbHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Magenta
        tbHelpWhatsThis.Name = "tbHelpWhatsThis"
        tbHelpWhatsThis.Size = New System.Drawing.Size(23, 20)
        tbHelpWhatsThis.Tag = "What's This? Help"
        tbHelpWhatsThis.Text = "What?"
        tbHelpWhatsThis.ToolTipText = resources.GetString("tbHelpWhatsThis.ToolTipText")
        ' 
        ' StatusBar
        ' 
        StatusBar.ImageScalingSize = New System.Drawing.Size(28, 28)
        StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {StatusTextOverall, StatusText, StatusCancel, StatusProgressOverall, StatusProgress})
        StatusBar.Location = New System.Drawing.Point(0, 472)
        StatusBar.Name = "StatusBar"
        StatusBar.ShowItemToolTips = True
        StatusBar.Size = New System.Drawing.Size(762, 22)
        StatusBar.SizingGrip = False
        StatusBar.TabIndex = 2
        StatusBar.Text = "StatusStrip1"
        ' 
        ' StatusTextOverall
        ' 
        StatusTextOverall.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        StatusTextOverall.Name = "StatusTextOverall"
        StatusTextOverall.Size = New System.Drawing.Size(10, 17)
        StatusTextOverall.Text = " "
        StatusTextOverall.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' StatusText
        ' 
        StatusText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        StatusText.Name = "StatusText"
        StatusText.Size = New System.Drawing.Size(737, 17)
        StatusText.Spring = True
        StatusText.Text = " "
        StatusText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' StatusCancel
        ' 
        StatusCancel.IsLink = True
        StatusCancel.Name = "StatusCancel"
        StatusCancel.Size = New System.Drawing.Size(43, 17)
        StatusCancel.Text = "Cancel"
        StatusCancel.ToolTipText = "Click to cancel process"
        StatusCancel.Visible = False
        ' 
        ' StatusProgressOverall
        ' 
        StatusProgressOverall.AutoSize = False
        StatusProgressOverall.Name = "StatusProgressOverall"
        StatusProgressOverall.Size = New System.Drawing.Size(100, 16)
        StatusProgressOverall.Visible = False
        ' 
        ' StatusProgress
        ' 
        StatusProgress.AutoSize = False
        StatusProgress.Name = "StatusProgress"
        StatusProgress.Size = New System.Drawing.Size(100, 16)
        StatusProgress.Visible = False
        ' 
        ' frmMain
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(96F, 96F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        ClientSize = New System.Drawing.Size(762, 494)
        Controls.Add(StatusBar)
        Controls.Add(tbMain)
        Controls.Add(mnuMain)
        Font = New System.Drawing.Font("Segoe UI", 9F)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        IsMdiContainer = True
        KeyPreview = True
        MainMenuStrip = mnuMain
        MinimumSize = New System.Drawing.Size(538, 345)
        Name = "frmMain"
        Text = "Water Resources Database"
        mnuMain.ResumeLayout(False)
        mnuMain.PerformLayout()
        tbMain.ResumeLayout(False)
        tbMain.PerformLayout()
        mnuToolbar.ResumeLayout(False)
        StatusBar.ResumeLayout(False)
        StatusBar.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
