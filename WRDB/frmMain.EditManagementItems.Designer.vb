Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuSelectRng As ToolStripMenuItem
    Friend WithEvents tbSelectRng As ToolStripButton
    Friend WithEvents mnuFilePrefs As ToolStripMenuItem
    Friend WithEvents mnuToolsAddIns As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents mnuEditCopy As ToolStripMenuItem
    Friend WithEvents mnuEditPaste As ToolStripMenuItem
    Friend WithEvents mnuEditDelete As ToolStripMenuItem
    Friend WithEvents mnuSelectSaved As ToolStripMenuItem
    Friend WithEvents mnuSelectDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents mnuEditSepValidate As ToolStripSeparator
    Friend WithEvents mnuEditValidate As ToolStripMenuItem
    Friend WithEvents mnuEditTransfer As ToolStripMenuItem
    Friend WithEvents tbImportFile As ToolStripButton
    Friend WithEvents mnuHelpVersion As ToolStripMenuItem
    Friend WithEvents mnuFileRecentProjects As ToolStripMenuItem
    Friend WithEvents mnuFileRecentTables As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents mnuFileExplore As ToolStripMenuItem
    Friend WithEvents mnuMgmtProjectCopy As ToolStripMenuItem
    Friend WithEvents mnuMgmtProjectBackup As ToolStripMenuItem
    Friend WithEvents mnuMgmtProjectRestore As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripSeparator
    Friend WithEvents mnuMgmtSupportCopy As ToolStripMenuItem
    Friend WithEvents mnuEditSepBackup As ToolStripSeparator
    Friend WithEvents mnuMgmtSupportImport As ToolStripMenuItem
    Friend WithEvents mnuCalcFlow As ToolStripMenuItem
    Friend WithEvents tbFileExplore As ToolStripButton
    Friend WithEvents tbSelectDisplay As ToolStripButton
    Friend WithEvents StatusCancel As ToolStripStatusLabel
    Friend WithEvents tbExportFile As ToolStripButton
    Friend WithEvents mnuEditChange As ToolStripMenuItem
    Friend WithEvents mnuExportFile As ToolStripMenuItem
    Friend WithEvents mnuExportLSPC As ToolStripMenuItem
    Friend WithEvents tbSelectSaved As ToolStripComboBox
    Friend WithEvents mnuMgmtProjectStatus As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents mnuImportFile As ToolStripMenuItem
End Class
