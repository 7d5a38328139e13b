Partial Class frmGIS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGIS))

        '
        'mnuToolsProjectionOther
        '
        Me.mnuToolsProjectionOther.Name = "mnuToolsProjectionOther"
        Me.mnuToolsProjectionOther.Size = New System.Drawing.Size(224, 22)
        Me.mnuToolsProjectionOther.Text = "All &Other Projections..."
        '
        'mnuToolsProjectionAssign
        '
        Me.mnuToolsProjectionAssign.Image = CType(resources.GetObject("mnuToolsProjectionAssign.Image"), System.Drawing.Image)
        Me.mnuToolsProjectionAssign.Name = "mnuToolsProjectionAssign"
        Me.mnuToolsProjectionAssign.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsProjectionAssign.Text = "&Assign Projection..."
        '
        'mnuToolsProjectionReproject
        '
        Me.mnuToolsProjectionReproject.Image = CType(resources.GetObject("mnuToolsProjectionReproject.Image"), System.Drawing.Image)
        Me.mnuToolsProjectionReproject.Name = "mnuToolsProjectionReproject"
        Me.mnuToolsProjectionReproject.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsProjectionReproject.Text = "&Reproject Layer..."
        Me.mnuToolsProjectionReproject.ToolTipText = "Select an existing shape file and change all the coordinates of all shapes " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "so they use a differe" &
            "nt projection and then save it; you can optionally " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "add the new shapefile t" &
            "o the map"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(266, 6)
        '
        'mnuToolsWCS
        '
        Me.mnuToolsWCS.Image = CType(resources.GetObject("mnuToolsWCS.Image"), System.Drawing.Image)
        Me.mnuToolsWCS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuToolsWCS.Name = "mnuToolsWCS"
        Me.mnuToolsWCS.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsWCS.Text = "&Watershed Characterization System..."
        Me.mnuToolsWCS.ToolTipText = "Generate standard WCS reports based on spatial analysis of standard layers"
        Me.mnuToolsWCS.Visible = False
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(266, 6)
        Me.ToolStripSeparator25.Visible = False
        '
        'mnuToolsBMDUtil
        '
        Me.mnuToolsBMDUtil.Image = CType(resources.GetObject("mnuToolsBMDUtil.Image"), System.Drawing.Image)
        Me.mnuToolsBMDUtil.ImageTransparentColor = System.Drawing.Color.Teal
        Me.mnuToolsBMDUtil.Name = "mnuToolsBMDUtil"
        Me.mnuToolsBMDUtil.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsBMDUtil.Text = "&BMD Utility..."
        Me.mnuToolsBMDUtil.ToolTipText = "Open BMD Utility"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(266, 6)
        '
        'mnuToolsOptions
        '
        Me.mnuToolsOptions.Image = CType(resources.GetObject("mnuToolsOptions.Image"), System.Drawing.Image)
        Me.mnuToolsOptions.Name = "mnuToolsOptions"
        Me.mnuToolsOptions.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsOptions.Text = "&Options..."
        Me.mnuToolsOptions.ToolTipText = "Set options for WRDB GIS tool"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpWhatsThis, Me.Sep9, Me.mnuHelpWeb, Me.mnuHelpEMail, Me.mnuHelpSep2, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        Me.mnuHelp.ToolTipText = "Get help on Graph"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Image = CType(resources.GetObject("mnuHelpContents.Image"), System.Drawing.Image)
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Size = New System.Drawing.Size(283, 22)
        Me.mnuHelpContents.Text = "User's &Manual..."
        Me.mnuHelpContents.ToolTipText = "Display help manual"
        '
        'mnuHelpWhatsThis
        '
        Me.mnuHelpWhatsThis.Image = CType(resources.GetObject("mnuHelpWhatsThis.Image"), System.Drawing.Image)
        Me.mnuHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpWhatsThis.Name = "mnuHelpWhatsThis"
        Me.mnuHelpWhatsThis.Size = New System.Drawing.Size(283, 22)
        Me.mnuHelpWhatsThis.Text = "Enable Context-Sensitive &Help             F1"
        Me.mnuHelpWhatsThis.ToolTipText = resources.GetString("mnuHelpWhatsThis.ToolTipText")
        '
        'Sep9
        '
        Me.Sep9.Name = "Sep9"
        Me.Sep9.Size = New System.Drawing.Size(280, 6)
        '
        'mnuHelpWeb
        '
        Me.mnuHelpWeb.Image = CType(resources.GetObject("mnuHelpWeb.Image"), System.Drawing.Image)
        Me.mnuHelpWeb.Name = "mnuHelpWeb"
        Me.mnuHelpWeb.Size = New System.Drawing.Size(283, 22)
        Me.mnuHelpWeb.Text = "&WRDB Web Site"
        Me.mnuHelpWeb.ToolTipText = "Browse to WRDB web site"
        '
        'mnuHelpEMail
        '
        Me.mnuHelpEMail.Image = CType(resources.GetObject("mnuHelpEMail.Image"), System.Drawing.Image)
        Me.mnuHelpEMail.Name = "mnuHelpEMail"
        Me.mnuHelpEMail.Size = New System.Drawing.Size(283, 22)
        Me.mnuHelpEMail.Text = "&Mail Tech Support"
        Me.mnuHelpEMail.ToolTipText = "Send an email to technical support"
        '
        'mnuHelpSep2
        '
        Me.mnuHelpSep2.Name = "mnuHelpSep2"
        Me.mnuHelpSep2.Size = New System.Drawing.Size(280, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Image = CType(resources.GetObject("mnuHelpAbout.Image"), System.Drawing.Image)
        Me.mnuHelpAbout.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(283, 22)
        Me.mnuHelpAbout.Text = "&About WRDB GIS"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 23)
        Me.Label8.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button1.AutoSize = True
        Me.Button1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(3, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 25)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "  &Help"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(330, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(57, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "    OK    "
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(393, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(53, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectAll.AutoSize = True
        Me.btnSelectAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSelectAll.Location = New System.Drawing.Point(73, 3)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(65, 25)
        Me.btnSelectAll.TabIndex = 1
        Me.btnSelectAll.Text = "Select &All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'frmGIS
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(783, 554)
        Me.Controls.Add(Me.tblMain)
        Me.Controls.Add(Me.tblData)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.tbMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.statusMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(624, 435)
        Me.Name = "frmGIS"
        Me.Text = "WRDB GIS"
        Me.mnuMap.ResumeLayout(False)
        Me.mnuLayer.ResumeLayout(False)
        Me.tbMain.ResumeLayout(False)
        Me.tbMain.PerformLayout()
        Me.mnuToolbar.ResumeLayout(False)
        Me.statusMain.ResumeLayout(False)
        Me.statusMain.PerformLayout()
        Me.tbAnim.ResumeLayout(False)
        Me.tbAnim.PerformLayout()
        CType(Me.trkAnim, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblMain.ResumeLayout(False)
        Me.splitMain.Panel1.ResumeLayout(False)
        Me.splitMain.Panel2.ResumeLayout(False)
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitMain.ResumeLayout(False)
        Me.splitInfo.Panel1.ResumeLayout(False)
        Me.splitInfo.Panel2.ResumeLayout(False)
        Me.splitInfo.Panel2.PerformLayout()
        CType(Me.splitInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitInfo.ResumeLayout(False)
        Me.mnuLegend.ResumeLayout(False)
        Me.tblData.ResumeLayout(False)
        Me.tblData.PerformLayout()
        Me.tblAnim.ResumeLayout(False)
        Me.tblAnim.PerformLayout()
        Me.tblSelect.ResumeLayout(False)
        Me.tblSelect.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
