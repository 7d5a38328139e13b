Partial Class frmGraph
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmGraph))
        tbAnimNext.DisplayStyle = ToolStripItemDisplayStyle.Image
        tbAnimNext.Image = CType(resources.GetObject("tbAnimNext.Image"), Image)
        tbAnimNext.ImageTransparentColor = Color.Magenta
        tbAnimNext.Name = "tbAnimNext"
        tbAnimNext.Size = New Size(24, 24)
        tbAnimNext.Text = "ToolStripButton9"
        tbAnimNext.ToolTipText = "Next step"
        tbAnimPlay.Alignment = ToolStripItemAlignment.Right
        tbAnimPlay.CheckOnClick = True
        tbAnimPlay.DisplayStyle = ToolStripItemDisplayStyle.Image
        tbAnimPlay.Image = CType(resources.GetObject("tbAnimPlay.Image"), Image)
        tbAnimPlay.ImageTransparentColor = Color.Magenta
        tbAnimPlay.Name = "tbAnimPlay"
        tbAnimPlay.Size = New Size(24, 24)
        tbAnimPlay.Text = "ToolStripButton9"
        tbAnimPlay.ToolTipText = "Start animation"
        tbAnimPause.Alignment = ToolStripItemAlignment.Right
        tbAnimPause.DisplayStyle = ToolStripItemDisplayStyle.Image
        tbAnimPause.Image = CType(resources.GetObject("tbAnimPause.Image"), Image)
        tbAnimPause.ImageTransparentColor = Color.Magenta
        tbAnimPause.Name = "tbAnimPause"
        tbAnimPause.Size = New Size(24, 24)
        tbAnimPause.Text = "ToolStripButton9"
        tbAnimPause.ToolTipText = "Pause animation"
        tbAnimPrev.Alignment = ToolStripItemAlignment.Right
        tbAnimPrev.DisplayStyle = ToolStripItemDisplayStyle.Image
        tbAnimPrev.Image = CType(resources.GetObject("tbAnimPrev.Image"), Image)
        tbAnimPrev.ImageTransparentColor = Color.Magenta
        tbAnimPrev.Name = "tbAnimPrev"
        tbAnimPrev.Size = New Size(24, 24)
        tbAnimPrev.Text = "ToolStripButton9"
        tbAnimPrev.ToolTipText = "Previous step"
        tbAnimBeg.Alignment = ToolStripItemAlignment.Right
        tbAnimBeg.DisplayStyle = ToolStripItemDisplayStyle.Image
        tbAnimBeg.Image = CType(resources.GetObject("tbAnimBeg.Image"), Image)
        tbAnimBeg.ImageScaling = ToolStripItemImageScaling.None
        tbAnimBeg.ImageTransparentColor = Color.Magenta
        tbAnimBeg.Name = "tbAnimBeg"
        tbAnimBeg.Size = New Size(23, 24)
        tbAnimBeg.Text = "ToolStripButton9"
        tbAnimBeg.ToolTipText = "Beginning"
        trkAnim.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        trkAnim.AutoSize = False
        trkAnim.BackColor = SystemColors.Control
        trkAnim.ContextMenuStrip = mnuToolbars
        trkAnim.LargeChange = 100000
        trkAnim.Location = New Point(2, 3)
        trkAnim.Margin = New Padding(2)
        trkAnim.Maximum = 1000000
        trkAnim.Name = "trkAnim"
        trkAnim.Size = New Size(376, 21)
        trkAnim.SmallChange = TrkAnimMaxValue
        trkAnim.TabIndex = 0
        trkAnim.TickFrequency = TrkAnimMaxValue
        trkAnim.Value = 5
        splitMain.AnimationDelay = 20
        splitMain.AnimationStep = 20
        splitMain.Dock = DockStyle.Fill
        splitMain.ExpandedDistance = 169
        splitMain.FixedPanel = FixedPanel.Panel2
        HelpProvider1.SetHelpString(splitMain, "This splitter control allows you to display and hide the series and graph property grids, thus allowing you to instantly format your graph and series without opening the Manage Series form.")
        splitMain.IsCollapsed = False
        splitMain.Location = New Point(0, 66)
        splitMain.Margin = New Padding(2)
        splitMain.Name = "splitMain"
        ' 
        ' splitMain.Panel1
        ' 
        splitMain.Panel1.Controls.Add(TabGraph)
        splitMain.Panel1MinSize = 0
        ' 
        ' splitMain.Panel2
        ' 
        splitMain.Panel2.Controls.Add(tabProperties)
        splitMain.Panel2MinSize = 0
        HelpProvider1.SetShowHelp(splitMain, True)
        splitMain.Size = New Size(600, 319)
        splitMain.SplitterDistance = 169
        splitMain.SplitterWidth = 8
        splitMain.TabIndex = 2
        splitMain.TabStop = False
        splitMain.UseAnimations = False
        splitMain.VisualStyle = WRDB.Controls.VisualStyles.Explorer
        TabGraph.AllowDrop = True
        TabGraph.Controls.Add(TabPage2)
        TabGraph.Dock = DockStyle.Fill
        TabGraph.Font = New Font("Segoe UI", 9F)
        HelpProvider1.SetHelpString(TabGraph, "Use these tabs to switch between graphs. Click the ""New..."" tab to create a new graph. Right-click for additional options; click and drag to reorder tabs; double-click to rename a tab.")
        TabGraph.HotTrack = True
        TabGraph.ImageList = ilTabGraph
        TabGraph.Location = New Point(0, 0)
        TabGraph.Margin = New Padding(2)
        TabGraph.Name = "TabGraph"
        TabGraph.SelectedIndex = 0
        HelpProvider1.SetShowHelp(TabGraph, True)
        TabGraph.ShowToolTips = True
        TabGraph.Size = New Size(169, 319)
        TabGraph.TabIndex = 0
        TabPage2.ImageIndex = 1
        TabPage2.Location = New Point(4, 25)
        TabPage2.Margin = New Padding(2)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New Padding(2)
        TabPage2.Size = New Size(161, 290)
        TabPage2.TabIndex = 0
        TabPage2.Text = "New..."
        TabPage2.ToolTipText = "Click here to add a new graph tab"
        TabPage2.UseVisualStyleBackColor = True
        tabProperties.Alignment = TabAlignment.Bottom
        tabProperties.Controls.Add(TabPage4)
        tabProperties.Controls.Add(TabPage5)
        tabProperties.Controls.Add(Axes)
        tabProperties.Dock = DockStyle.Fill
        HelpProvider1.SetHelpString(tabProperties, "This property grid controls the properties of the axis selected above. Changes you make are immediately reflected in the specified axis.")
        tabProperties.Location = New Point(0, 0)
        tabProperties.Margin = New Padding(2)
        tabProperties.Name = "tabProperties"
        tabProperties.SelectedIndex = 0
        HelpProvider1.SetShowHelp(tabProperties, True)
        tabProperties.Size = New Size(423, 319)
        tabProperties.TabIndex = 0
        TabPage4.Controls.Add(splitProperties)
        TabPage4.Location = New Point(4, 4)
        TabPage4.Margin = New Padding(2)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New Padding(2)
        TabPage4.Size = New Size(415, 291)
        TabPage4.TabIndex = 0
        TabPage4.Text = "Series"
        TabPage4.UseVisualStyleBackColor = True
        splitProperties.Dock = DockStyle.Fill
        splitProperties.FixedPanel = FixedPanel.Panel1
        splitProperties.Location = New Point(2, 2)
        splitProperties.Margin = New Padding(2)
        splitProperties.Name = "splitProperties"
        splitProperties.Orientation = Orientation.Horizontal
        ' 
        ' splitProperties.Panel1
        ' 
        splitProperties.Panel1.Controls.Add(TableLayoutPanel2)
        splitProperties.Panel1MinSize = 60
        ' 
        ' splitProperties.Panel2
        ' 
        splitProperties.Panel2.Controls.Add(pgSeries)
        splitProperties.Size = New Size(411, 287)
        splitProperties.SplitterDistance = 60
        splitProperties.TabIndex = 0
        splitProperties.TabStop = False
        TableLayoutPanel2.ColumnCount = 3
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(lstSeries, 0, 0)
        TableLayoutPanel2.Controls.Add(btnRemove, 1, 1)
        TableLayoutPanel2.Controls.Add(btnManage, 2, 1)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(0, 0)
        TableLayoutPanel2.Margin = New Padding(2)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(411, 60)
        TableLayoutPanel2.TabIndex = 0
        TableLayoutPanel2.SetColumnSpan(lstSeries, 3)
        lstSeries.Dock = DockStyle.Fill
        lstSeries.FormattingEnabled = True
        HelpProvider1.SetHelpKeyword(lstSeries, "")
        HelpProvider1.SetHelpString(lstSeries, "This is a list of series you've already added to this graph; checking the series controls the visibility.")
        lstSeries.IntegralHeight = False
        lstSeries.Location = New Point(2, 2)
        lstSeries.Margin = New Padding(2)
        lstSeries.Name = "lstSeries"
        HelpProvider1.SetShowHelp(lstSeries, True)
        lstSeries.Size = New Size(407, 27)
        lstSeries.TabIndex = 0
        btnRemove.AutoSize = True
        btnRemove.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnRemove, "Remove the selected series from the graph.")
        btnRemove.Location = New Point(276, 33)
        btnRemove.Margin = New Padding(2)
        btnRemove.Name = "btnRemove"
        HelpProvider1.SetShowHelp(btnRemove, True)
        btnRemove.Size = New Size(60, 25)
        btnRemove.TabIndex = 1
        btnRemove.Text = "&Remove"
        btnRemove.UseVisualStyleBackColor = True
        btnManage.AutoSize = True
        btnManage.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnManage, "Open the Manage Series form so you can add additional series, change their order, and calculate new series.")
        btnManage.Location = New Point(340, 33)
        btnManage.Margin = New Padding(2)
        btnManage.Name = "btnManage"
        HelpProvider1.SetShowHelp(btnManage, True)
        btnManage.Size = New Size(69, 25)
        btnManage.TabIndex = 2
        btnManage.Text = "&Manage..."
        btnManage.UseVisualStyleBackColor = True
        pgSeries.BackColor = SystemColors.Control
        pgSeries.CategoryForeColor = SystemColors.InactiveCaptionText
        pgSeries.CommandsVisibleIfAvailable = False
        pgSeries.Dock = DockStyle.Fill
        HelpProvider1.SetHelpString(pgSeries, "This property grid controls the properties of the series selected above. Changes you make are immediately reflected in the series.")
        pgSeries.Location = New Point(0, 0)
        pgSeries.Margin = New Padding(2)
        pgSeries.Name = "pgSeries"
        HelpProvider1.SetShowHelp(pgSeries, True)
        pgSeries.Size = New Size(411, 223)
        pgSeries.TabIndex = 0
        pgSeries.ToolbarVisible = False
        TabPage5.Controls.Add(pgGraphOptions)
        TabPage5.Location = New Point(4, 4)
        TabPage5.Margin = New Padding(2)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New Padding(2)
        TabPage5.Size = New Size(415, 291)
        TabPage5.TabIndex = 1
        TabPage5.Text = "Graph"
        TabPage5.UseVisualStyleBackColor = True
        pgGraphOptions.BackColor = SystemColors.Control
        pgGraphOptions.CategoryForeColor = SystemColors.InactiveCaptionText
        pgGraphOptions.CommandsVisibleIfAvailable = False
        pgGraphOptions.Dock = DockStyle.Fill
        HelpProvider1.SetHelpString(pgGraphOptions, "This property grid controls the overall graph properties for this tab. Changes you make are immediately reflected in the graph.")
        pgGraphOptions.Location = New Point(2, 2)
        pgGraphOptions.Margin = New Padding(2)
        pgGraphOptions.Name = "pgGraphOptions"
        HelpProvider1.SetShowHelp(pgGraphOptions, True)
        pgGraphOptions.Size = New Size(411, 287)
        pgGraphOptions.TabIndex = 0
        pgGraphOptions.ToolbarVisible = False
        Axes.Controls.Add(TableLayoutPanel1)
        Axes.Location = New Point(4, 4)
        Axes.Margin = New Padding(2)
        Axes.Name = "Axes"
        Axes.Padding = New Padding(2)
        Axes.Size = New Size(415, 291)
        Axes.TabIndex = 2
        Axes.Text = "Axes"
        Axes.UseVisualStyleBackColor = True
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Controls.Add(Label1, 0, 0)
        TableLayoutPanel1.Controls.Add(Label2, 0, 1)
        TableLayoutPanel1.Controls.Add(cboAxis, 1, 0)
        TableLayoutPanel1.Controls.Add(cboAxisIndex, 1, 1)
        TableLayoutPanel1.Controls.Add(pgAxes, 0, 2)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(2, 2)
        TableLayoutPanel1.Margin = New Padding(2)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 3
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 172F))
        TableLayoutPanel1.Size = New Size(411, 287)
        TableLayoutPanel1.TabIndex = 0
        Label1.Anchor = AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New Point(2, 6)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(31, 15)
        Label1.TabIndex = 0
        Label1.Text = "&Axis:"
        Label2.Anchor = AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New Point(4, 33)
        Label2.Margin = New Padding(2, 0, 2, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(29, 15)
        Label2.TabIndex = 2
        Label2.Text = "&No.:"
        cboAxis.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboAxis.DropDownStyle = ComboBoxStyle.DropDownList
        cboAxis.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboAxis, "Select which axis you want to format.")
        cboAxis.Items.AddRange(New Object() {"Bottom X Axis", "Top X Axis", "Left Y Axis", "Right Y Axis"})
        cboAxis.Location = New Point(37, 2)
        cboAxis.Margin = New Padding(2)
        cboAxis.Name = "cboAxis"
        HelpProvider1.SetShowHelp(cboAxis, True)
        cboAxis.Size = New Size(372, 23)
        cboAxis.TabIndex = 1
        cboAxisIndex.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboAxisIndex.DropDownStyle = ComboBoxStyle.DropDownList
        cboAxisIndex.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboAxisIndex, "Each y axis can have up to 5 axes, each with their own formatting. Select the axis number here.")
        cboAxisIndex.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        cboAxisIndex.Location = New Point(37, 29)
        cboAxisIndex.Margin = New Padding(2)
        cboAxisIndex.Name = "cboAxisIndex"
        HelpProvider1.SetShowHelp(cboAxisIndex, True)
        cboAxisIndex.Size = New Size(372, 23)
        cboAxisIndex.TabIndex = 3
        pgAxes.BackColor = SystemColors.Control
        pgAxes.CategoryForeColor = SystemColors.InactiveCaptionText
        TableLayoutPanel1.SetColumnSpan(pgAxes, 2)
        pgAxes.Dock = DockStyle.Fill
        pgAxes.Location = New Point(2, 56)
        pgAxes.Margin = New Padding(2)
        pgAxes.Name = "pgAxes"
        pgAxes.Size = New Size(407, 229)
        pgAxes.TabIndex = 4
        pgAxes.ToolbarVisible = False
        tblAnim.AutoSize = True
        tblAnim.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tblAnim.ColumnCount = 2
        tblAnim.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tblAnim.ColumnStyles.Add(New ColumnStyle())
        tblAnim.Controls.Add(trkAnim, 0, 0)
        tblAnim.Controls.Add(tbAnim, 1, 0)
        tblAnim.Dock = DockStyle.Bottom
        tblAnim.Location = New Point(0, 385)
        tblAnim.Margin = New Padding(2)
        tblAnim.Name = "tblAnim"
        tblAnim.RowCount = 1
        tblAnim.RowStyles.Add(New RowStyle())
        tblAnim.Size = New Size(600, 27)
        tblAnim.TabIndex = 3
        ' 
        ' frmGraph
        ' 
        AllowDrop = True
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(600, 434)
        Controls.Add(splitMain)
        Controls.Add(tblAnim)
        Controls.Add(statusMain)
        Controls.Add(tbMain)
        Controls.Add(mnuMain)
        Font = New Font("Segoe UI", 9F)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MainMenuStrip = mnuMain
        Margin = New Padding(2)
        MinimumSize = New Size(616, 473)
        Name = "frmGraph"
        Text = "WRDB Graph"
        mnuMain.ResumeLayout(False)
        mnuMain.PerformLayout()
        mnuToolbars.ResumeLayout(False)
        tbMain.ResumeLayout(False)
        tbMain.PerformLayout()
        statusMain.ResumeLayout(False)
        statusMain.PerformLayout()
        mnuTabGraph.ResumeLayout(False)
        tbAnim.ResumeLayout(False)
        tbAnim.PerformLayout()
        CType(trkAnim, ComponentModel.ISupportInitialize).EndInit()
        splitMain.Panel1.ResumeLayout(False)
        splitMain.Panel2.ResumeLayout(False)
        CType(splitMain, ComponentModel.ISupportInitialize).EndInit()
        splitMain.ResumeLayout(False)
        TabGraph.ResumeLayout(False)
        tabProperties.ResumeLayout(False)
        TabPage4.ResumeLayout(False)
        splitProperties.Panel1.ResumeLayout(False)
        splitProperties.Panel2.ResumeLayout(False)
        CType(splitProperties, ComponentModel.ISupportInitialize).EndInit()
        splitProperties.ResumeLayout(False)
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        TabPage5.ResumeLayout(False)
        Axes.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        tblAnim.ResumeLayout(False)
        tblAnim.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
End Class
