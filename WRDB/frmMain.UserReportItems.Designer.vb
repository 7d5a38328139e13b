Partial Class frmMain
    Inherits Form

    Friend WithEvents tbSepGIS As ToolStripSeparator
    Friend WithEvents mnuEditBackup As ToolStripMenuItem
    Friend WithEvents mnuEditRestore As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents tbEditBackup As ToolStripButton
    Friend WithEvents tbEditRestore As ToolStripButton
    Friend WithEvents mnuSaveView As ToolStripMenuItem
    Friend WithEvents mnuFileUser As ToolStripMenuItem
    Friend WithEvents mnuUserReport As ToolStripMenuItem
    Friend WithEvents mnuUserMsg As ToolStripMenuItem
    Friend WithEvents mnuUserClear As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents mnuUserCheck As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents mnuUserConfigure As ToolStripMenuItem
    Friend WithEvents mnuUserProject As ToolStripMenuItem
    Friend WithEvents mnuUserDisable As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As ToolStripSeparator
    Friend WithEvents SaveToProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuSaveProject As ToolStripMenuItem
    Friend WithEvents mnuViewCreate As ToolStripMenuItem
    Friend WithEvents mnuViewDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents mnuViewEdit As ToolStripMenuItem
    Friend WithEvents tbFileOpenWorking As ToolStripSplitButton
    Friend WithEvents tbFileOpenMaster As ToolStripSplitButton
    Friend WithEvents mnuReport As ToolStripMenuItem
    Friend WithEvents mnuRptSummarize As ToolStripMenuItem
    Friend WithEvents mnuRptStaPCode As ToolStripMenuItem
    Friend WithEvents mnuRptPCodeSta As ToolStripMenuItem
    Friend WithEvents mnuRptCCodePCodeSta As ToolStripMenuItem
    Friend WithEvents mnuRptDepth As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuRptSta As ToolStripMenuItem
    Friend WithEvents mnuRptPCode As ToolStripMenuItem
    Friend WithEvents mnuRptCCode As ToolStripMenuItem
    Friend WithEvents mnuRptCCodeRCode As ToolStripMenuItem
    Friend WithEvents mnuRptCCodePCode As ToolStripMenuItem
End Class
