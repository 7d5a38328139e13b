Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuGISPnts As ToolStripMenuItem
    Friend WithEvents mnuGISGrid As ToolStripMenuItem
    Friend WithEvents mnuGISBoth As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents mnuHelpReportBuilder As ToolStripMenuItem
    Friend WithEvents mnuHelpPowerBI As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents mnuRptACPQA As ToolStripMenuItem
    Friend WithEvents mnuRptACPIon As ToolStripMenuItem
    Friend WithEvents mnuRptACPSCondCl As ToolStripMenuItem
    Friend WithEvents mnuRptACPAll As ToolStripMenuItem
    Friend WithEvents StatusTextOverall As ToolStripStatusLabel
    Friend WithEvents tbGIS As ToolStripSplitButton
    Friend WithEvents tbGISPnts As ToolStripButton
    Friend WithEvents tbGISGrid As ToolStripButton
    Friend WithEvents tbGISBoth As ToolStripButton
    Friend WithEvents mnuEditFilterClear As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mnuMgmtDashboard As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents mnuRptACPIonSeq As ToolStripMenuItem
    Friend WithEvents mnuCalcMissing As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents mnuRptACPIonSeqPct As ToolStripMenuItem
    Friend WithEvents mnuEditAppendRecord2 As ToolStripMenuItem
    Friend WithEvents mnuCalcLSI As ToolStripMenuItem
    Friend WithEvents tbCalcLSI As ToolStripButton
    Friend WithEvents mnuCalcBMWP As ToolStripMenuItem
    Friend WithEvents tbCalcBMWP As ToolStripButton
    Friend WithEvents ToolStripSeparator28 As ToolStripSeparator
    Friend WithEvents mnuMgmtChangeSchema As ToolStripMenuItem
    Friend WithEvents mnuMgmtProjectRestoreSelected As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents mnuGraphOpen As ToolStripMenuItem
    Friend WithEvents mnuGraphEmpty As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As ToolStripSeparator
    Friend WithEvents mnuGISStations As ToolStripMenuItem
    Friend WithEvents mnuGISOpen As ToolStripMenuItem
    Friend WithEvents mnuMacro As ToolStripMenuItem
    Friend WithEvents mnuMacroRecord As ToolStripMenuItem
    Friend WithEvents mnuMacroEdit As ToolStripMenuItem

End Class
