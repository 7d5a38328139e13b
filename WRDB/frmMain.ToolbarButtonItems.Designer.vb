Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbEditGrid As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbEditCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbEditDeleteAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbEditAppend As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepAppend As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbEditValidate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbEditTransfer As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSelectAllTbl As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbGraphLong As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepCalc As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbSortSta As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSortPCode As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSortCCode As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSortDate As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuToolbar As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCustomize As ToolStripMenuItem
    Friend WithEvents tbFilePrintSetup As ToolStripButton
    Friend WithEvents tbFileGraph As ToolStripButton
    Friend WithEvents tbFilePrint As ToolStripButton
    Friend WithEvents tbCalcNew As ToolStripButton
    Friend WithEvents tbCalcAgg As ToolStripButton
    Friend WithEvents tbCalcDO As ToolStripButton
    Friend WithEvents tbCalcLoad As ToolStripButton
    Friend WithEvents tbCalcTSI As ToolStripButton
    Friend WithEvents tbCalcFlow As ToolStripButton
    Friend WithEvents tbRptPS As ToolStripButton
    Friend WithEvents tbRptCPS As ToolStripButton
    Friend WithEvents tbRptCR As ToolStripButton
    Friend WithEvents mnuEditInfo As ToolStripMenuItem
    Friend WithEvents tbImportDown As ToolStripButton
    Friend WithEvents mnuFileLogin As ToolStripMenuItem
    Friend WithEvents tbFileLogin As ToolStripButton
    Friend WithEvents mnuEditDataEntry As ToolStripMenuItem
    Friend WithEvents tbEditDataEntry As ToolStripButton
    Friend WithEvents mnuCalcWQI As ToolStripMenuItem
    Friend WithEvents tbCalcWQI As ToolStripButton
    Friend WithEvents mnuEditMaster As ToolStripMenuItem
    Friend WithEvents tbImportData As ToolStripButton
    Friend WithEvents tbFileOpenExternal As ToolStripButton
    Friend WithEvents mnuEditSepOwner As ToolStripSeparator
End Class
