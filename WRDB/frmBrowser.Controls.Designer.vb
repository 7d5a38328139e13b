Partial Class frmBrowser
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgBrowser As System.Windows.Forms.DataGridView
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents mnuOptions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOptionsDropdowns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionsFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOptionsFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionsAppendRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOptionsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionsPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOptionsCount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionsInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionsShowAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOptionsRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuOptionsSort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionsShowExtended As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblRecord As System.Windows.Forms.Label
    Friend WithEvents btnEndEdit As System.Windows.Forms.Button
    Friend WithEvents mnuOptionsFilterClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBlob As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuBlobDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBlobImportFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBlobImportTimeSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBlobPasteTimeSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBlobSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBlobRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator

End Class
