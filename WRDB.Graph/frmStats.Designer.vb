<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmStats
	Inherits Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		components = New ComponentModel.Container()
		Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmStats))
		tvStats = New TreeView()
		mnuStats = New ContextMenuStrip(components)
		mnuExpand = New ToolStripMenuItem()
		mnuCollapse = New ToolStripMenuItem()
		mnuSep1 = New ToolStripSeparator()
		mnuCopy = New ToolStripMenuItem()
		mnuNotes = New ToolStripMenuItem()
		mnuFormat = New ToolStripMenuItem()
		tbExpand = New ToolStripButton()
		tbCollapse = New ToolStripButton()
		ToolStripSeparator1 = New ToolStripSeparator()
		tbCopy = New ToolStripButton()
		tbNotes = New ToolStripButton()
		ToolStrip1 = New ToolStrip()
		tbFormat = New ToolStripButton()
		mnuStats.SuspendLayout()
		ToolStrip1.SuspendLayout()
		SuspendLayout()
		' 
		' tvStats
		' 
		tvStats.ContextMenuStrip = mnuStats
		tvStats.Dock = DockStyle.Fill
		tvStats.Location = New Point(0, 25)
		tvStats.Name = "tvStats"
		tvStats.Size = New Size(341, 282)
		tvStats.TabIndex = 1
		' 
		' mnuStats
		' 
		mnuStats.Items.AddRange(New ToolStripItem() {mnuExpand, mnuCollapse, mnuSep1, mnuCopy, mnuNotes, mnuFormat})
		mnuStats.Name = "ContextMenuStrip1"
		mnuStats.Size = New Size(182, 120)
		' 
		' mnuExpand
		' 
		mnuExpand.Image = My.Resources.Resources.List_BulletsHS
		mnuExpand.Name = "mnuExpand"
		mnuExpand.Size = New Size(181, 22)
		mnuExpand.Text = "&Expand All"
		mnuExpand.ToolTipText = "Expand treeview nodes to show all statistics"
		' 
		' mnuCollapse
		' 
		mnuCollapse.Image = My.Resources.Resources.GoToPreviousMessage
		mnuCollapse.Name = "mnuCollapse"
		mnuCollapse.Size = New Size(181, 22)
		mnuCollapse.Text = "Collapse &All"
		mnuCollapse.ToolTipText = "Collapse treeview to just series names"
		' 
		' mnuSep1
		' 
		mnuSep1.Name = "mnuSep1"
		mnuSep1.Size = New Size(178, 6)
		' 
		' mnuCopy
		' 
		mnuCopy.Image = My.Resources.Resources.CopyHS
		mnuCopy.Name = "mnuCopy"
		mnuCopy.Size = New Size(181, 22)
		mnuCopy.Text = "&Copy to Clipboard"
		mnuCopy.ToolTipText = "Copy contents to clipboard"
		' 
		' mnuNotes
		' 
		mnuNotes.Image = My.Resources.Resources.TextboxHS
		mnuNotes.Name = "mnuNotes"
		mnuNotes.Size = New Size(181, 22)
		mnuNotes.Text = "Create Graph &Notes"
		mnuNotes.ToolTipText = "Place selected statistics as Graph Note (must select desired treeview node first)"
		' 
		' mnuFormat
		' 
		mnuFormat.Image = My.Resources.Resources.PropertiesHS
		mnuFormat.Name = "mnuFormat"
		mnuFormat.Size = New Size(181, 22)
		mnuFormat.Text = "&Format Graph Notes"
		mnuFormat.ToolTipText = "Show Graph Options form so you can format the graph notes"
		' 
		' tbExpand
		' 
		tbExpand.DisplayStyle = ToolStripItemDisplayStyle.Image
		tbExpand.Image = My.Resources.Resources.List_BulletsHS
		tbExpand.ImageTransparentColor = Color.Magenta
		tbExpand.Name = "tbExpand"
		tbExpand.Size = New Size(23, 22)
		tbExpand.Text = "Expand All"
		tbExpand.ToolTipText = "Expand treeview nodes to show all statistics"
		' 
		' tbCollapse
		' 
		tbCollapse.DisplayStyle = ToolStripItemDisplayStyle.Image
		tbCollapse.Image = My.Resources.Resources.GoToPreviousMessage
		tbCollapse.ImageTransparentColor = Color.Magenta
		tbCollapse.Name = "tbCollapse"
		tbCollapse.Size = New Size(23, 22)
		tbCollapse.Text = "Collapse All"
		tbCollapse.ToolTipText = "Collapse treeview to just series names"
		' 
		' ToolStripSeparator1
		' 
		ToolStripSeparator1.Name = "ToolStripSeparator1"
		ToolStripSeparator1.Size = New Size(6, 25)
		' 
		' tbCopy
		' 
		tbCopy.DisplayStyle = ToolStripItemDisplayStyle.Image
		tbCopy.Image = My.Resources.Resources.CopyHS
		tbCopy.ImageTransparentColor = Color.Magenta
		tbCopy.Name = "tbCopy"
		tbCopy.Size = New Size(23, 22)
		tbCopy.Text = "Copy to Clipboard"
		tbCopy.ToolTipText = "Copy contents to clipboard"
		' 
		' tbNotes
		' 
		tbNotes.DisplayStyle = ToolStripItemDisplayStyle.Image
		tbNotes.Image = My.Resources.Resources.TextboxHS
		tbNotes.ImageTransparentColor = Color.Magenta
		tbNotes.Name = "tbNotes"
		tbNotes.Size = New Size(23, 22)
		tbNotes.Text = "Create Graph Notes"
		tbNotes.ToolTipText = "Place selected statistics as Graph Note (must select desired treeview node first)"
		' 
		' ToolStrip1
		' 
		ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
		ToolStrip1.Items.AddRange(New ToolStripItem() {tbExpand, tbCollapse, ToolStripSeparator1, tbCopy, tbNotes, tbFormat})
		ToolStrip1.Location = New Point(0, 0)
		ToolStrip1.Name = "ToolStrip1"
		ToolStrip1.Size = New Size(341, 25)
		ToolStrip1.TabIndex = 0
		ToolStrip1.Text = "ToolStrip1"
		' 
		' tbFormat
		' 
		tbFormat.DisplayStyle = ToolStripItemDisplayStyle.Image
		tbFormat.Image = My.Resources.Resources.PropertiesHS
		tbFormat.ImageTransparentColor = Color.Magenta
		tbFormat.Name = "tbFormat"
		tbFormat.Size = New Size(23, 22)
		tbFormat.Text = "Format Graph notes"
		tbFormat.ToolTipText = "Show Graph Options form so you can format the graph notes"
		' 
		' frmStats
		' 
		AutoScaleDimensions = New SizeF(96F, 96F)
		AutoScaleMode = AutoScaleMode.Dpi
		ClientSize = New Size(341, 307)
		Controls.Add(tvStats)
		Controls.Add(ToolStrip1)
		Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point)
		Icon = CType(resources.GetObject("$this.Icon"), Icon)
		Name = "frmStats"
		Text = "WRDB Graph Series Statistics"
		mnuStats.ResumeLayout(False)
		ToolStrip1.ResumeLayout(False)
		ToolStrip1.PerformLayout()
		ResumeLayout(False)
		PerformLayout()
	End Sub
	Friend WithEvents tvStats As TreeView
	Friend WithEvents mnuStats As ContextMenuStrip
	Friend WithEvents mnuExpand As ToolStripMenuItem
	Friend WithEvents mnuCollapse As ToolStripMenuItem
	Friend WithEvents mnuSep1 As ToolStripSeparator
	Friend WithEvents mnuCopy As ToolStripMenuItem
	Friend WithEvents mnuNotes As ToolStripMenuItem
	Friend WithEvents tbExpand As ToolStripButton
	Friend WithEvents tbCollapse As ToolStripButton
	Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
	Friend WithEvents tbCopy As ToolStripButton
	Friend WithEvents tbNotes As ToolStripButton
	Friend WithEvents ToolStrip1 As ToolStrip
	Friend WithEvents mnuFormat As ToolStripMenuItem
	Friend WithEvents tbFormat As ToolStripButton
End Class
