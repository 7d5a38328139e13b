Partial Class frmSeries
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuCalcProbNormal As ToolStripMenuItem
    Friend WithEvents mnuCalcProbLogNormal As ToolStripMenuItem
    Friend WithEvents mnuCalcProbLogPearson As ToolStripMenuItem
    Friend WithEvents mnuCalcPCodeLimit As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnTop As Button
    Friend WithEvents btnBottom As Button
    Friend WithEvents btnDown As Button
    Friend WithEvents btnUp As Button
    Friend WithEvents lblRefreshing As Label
    Friend WithEvents mnuBuild As ContextMenuStrip
    Friend WithEvents mnuToolsBuildSingle As ToolStripMenuItem
    Friend WithEvents sep11 As ToolStripSeparator
    Friend WithEvents mnuToolsBuildMultiSP As ToolStripMenuItem
    Friend WithEvents mnuToolsBuildMultiP As ToolStripMenuItem
    Friend WithEvents btnBuild As Button
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuToolsBuildCalibrate As ToolStripMenuItem
    Friend WithEvents mnuFiles As ContextMenuStrip
    Friend WithEvents mnuFilesClose As ToolStripMenuItem
    Friend WithEvents mnuFilesCalibManage As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents mnuCalcScatterOneToOne As ToolStripMenuItem
    Friend WithEvents mnuToolsBuildCalib As ToolStripMenuItem
    Friend WithEvents mnuCalcVariable As ToolStripMenuItem
    Friend WithEvents mnuCalcDuplicate As ToolStripMenuItem
    Friend WithEvents mnuCalcEdit As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnuToolsBuildPaste As ToolStripMenuItem
    Friend WithEvents btnStations As Button
    Friend WithEvents btnPCodes As Button
    Friend WithEvents mnuSelect As ContextMenuStrip
    Friend WithEvents mnuFilter As ToolStripMenuItem
    Friend WithEvents mnuSelectAll As ToolStripMenuItem
    Friend WithEvents btnGIS As Button
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents txtStations As TextBox
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents txtPCodes As TextBox
End Class
