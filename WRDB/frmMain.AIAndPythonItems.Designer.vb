Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuMacroDelete As ToolStripMenuItem
    Friend WithEvents mnuMacroSep As ToolStripSeparator
    Friend WithEvents tbMacroRecord As ToolStripButton
    Friend WithEvents tbSepMacro As ToolStripSeparator
    Friend WithEvents mnuGISEmpty As ToolStripMenuItem
    Friend WithEvents mnuRptRBCreate As ToolStripMenuItem
    Friend WithEvents mnuRptRBEdit As ToolStripMenuItem
    Friend WithEvents mnuRptRBDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As ToolStripSeparator
    Friend WithEvents mnuRptPython As ToolStripMenuItem
    Friend WithEvents mnuRptPyCreate As ToolStripMenuItem
    Friend WithEvents mnuRptPyEdit As ToolStripMenuItem
    Friend WithEvents mnuRptPyDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As ToolStripSeparator
    Friend WithEvents mnuRptPyAI As ToolStripMenuItem
    Friend WithEvents mnuRptRBAI As ToolStripMenuItem
    Friend WithEvents mnuSelectAI As ToolStripMenuItem
    Friend WithEvents mnuRptAI As ToolStripMenuItem
    Friend WithEvents mnuExportAI As ToolStripMenuItem
    Friend WithEvents mnuViewAI As ToolStripMenuItem
    Friend WithEvents mnuGraphSaved As ToolStripMenuItem
    Friend WithEvents mnuGraphAI As ToolStripMenuItem
    Friend WithEvents mnuGraphCreate As ToolStripMenuItem
    Friend WithEvents mnuGraphEdit As ToolStripMenuItem
    Friend WithEvents mnuGraphDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As ToolStripSeparator
    Friend WithEvents mnuSelectAIQuery As ToolStripMenuItem
    Friend WithEvents mnuHelpAI As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As ToolStripSeparator
    Friend WithEvents tbSelectAI As ToolStripButton
    Friend WithEvents mnuSavedMaps As ToolStripMenuItem
    Friend WithEvents mnuMapAI As ToolStripMenuItem
    Friend WithEvents mnuMapCreate As ToolStripMenuItem
    Friend WithEvents mnuMapEdit As ToolStripMenuItem
    Friend WithEvents mnuMapDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator34 As ToolStripSeparator
    Friend WithEvents mnuAI As ToolStripMenuItem
    Friend WithEvents mnuAIQuery As ToolStripMenuItem
    Friend WithEvents mnuAISaved As ToolStripMenuItem
    Friend WithEvents mnuAIReport As ToolStripMenuItem
    Friend WithEvents mnuAIReportBuilder As ToolStripMenuItem
    Friend WithEvents mnuAIPython As ToolStripMenuItem
End Class
