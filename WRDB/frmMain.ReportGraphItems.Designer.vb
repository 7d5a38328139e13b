Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuRptSepStats As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRptStats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptExcursions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptCompStats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRptAvail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSortSta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSortPCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSortCCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSortDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSortHeading As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRpt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRptScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptScreenLab As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptScreenCrit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptScreenOutliers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSaved As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRptRB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptRBConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRptPowerBI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphSepTS As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGraphLong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphDepth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphSepProfile As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGraphScatter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphFreq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphProb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGIS As System.Windows.Forms.ToolStripMenuItem
End Class
