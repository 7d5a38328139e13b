Imports System.Drawing.Printing
Imports ZedGraph
Imports WRDB.Utilities
Imports WRDB.Data
Imports zedextras

Partial Class frmGraph
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbDrawArrow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawEllipse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawTextbox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawHideAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawShowAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbAnimClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileSaveGroupAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbZoomLimits As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuViewZoomLimits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileArchive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewZoomMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabRemoveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTabGraphRemoveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewGridlines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphScatter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphHistogram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphProbability As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphScatter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphHistogram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphProbability As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDrawColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbStats As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuGraphFlowDuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphFlowDuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents splitMain As WRDB.Controls.CollapsibleSplitter
    Friend WithEvents splitProperties As System.Windows.Forms.SplitContainer
    Friend WithEvents lstSeries As System.Windows.Forms.CheckedListBox
    Friend WithEvents tabProperties As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents pgSeries As System.Windows.Forms.PropertyGrid
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents pgGraphOptions As System.Windows.Forms.PropertyGrid
    Friend WithEvents mnuFileMovie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBuild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBuildMultiSP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBuildMultiP As System.Windows.Forms.ToolStripMenuItem
End Class
