Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusText As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents mnuMain As Controls.MenuStripEx
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNewWorking As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpenWorking As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpenMaster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpenSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSepDisplay As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileMgmt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePrintSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditAppend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditSepAppend As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcDO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcMetals As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAdv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectSQL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelectDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelpWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpTechSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator

End Class
