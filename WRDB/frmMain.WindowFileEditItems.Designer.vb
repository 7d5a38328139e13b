Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuImportLSPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbEditPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuHelpUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportMultFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusProgressOverall As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents mnuSelectCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalcLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcAgg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditConvert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcTSI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbHelpWhatsThis As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuHelpWhatsThis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileDisplayTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileGIS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileGoogle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileGISAnimate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileGraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSepExplore As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowCascade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowTileHoriz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWindowArrange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowCloseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowSepList As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWindowTileVert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowClose1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelectAllTbl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbRptStats As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuHelpGettingStarted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditSepPaste As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditSepDelete As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditSepTimeSeries As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbEditChange As System.Windows.Forms.ToolStripButton

End Class
