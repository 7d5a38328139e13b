Partial Class frmGIS
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuSelectByXSect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectByLayer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectByFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectByPolyline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphSepTS As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGraphLong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphDepth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphSepProfile As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGraphScatter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphFreq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphProb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphFlowDuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphLong As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSelect As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tbSelectByAttribute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectByXSect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectByPolyline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectByLayer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectByFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGraphCloseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphArrange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewToolbars As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbAnim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarAnim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLayerEdit As System.Windows.Forms.ToolStripMenuItem

End Class
