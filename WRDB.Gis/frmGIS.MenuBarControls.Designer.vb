Partial Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    Friend WithEvents splitMain As WRDB.Controls.CollapsibleSplitter

    Friend WithEvents mnuMain As WRDB.Controls.MenuStripEx

    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuToolsProjectionChange As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuToolsOptions As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuLayer As System.Windows.Forms.ContextMenuStrip

    Friend WithEvents mnuLayerAdd2 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuLayerRemove2 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuZoomWindow As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuZoomIn As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuZoomOut As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuZoomPrevious As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuZoomExtents As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents mnuPan As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents mnuCopyToClipboard As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuMap As System.Windows.Forms.ContextMenuStrip

    Friend WithEvents mnuZoomWindow2 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuZoomIn2 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuZoomOut2 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuZoomPrevious2 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuZoomExtents2 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents mnuPan2 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents mnuCopyClipboard2 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tbMain As WRDB.Controls.ToolStripEx

    Friend WithEvents tbLayerAdd As System.Windows.Forms.ToolStripButton

    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton

    Friend WithEvents tbZoomIn As System.Windows.Forms.ToolStripButton

    Friend WithEvents tbZoomWindow As System.Windows.Forms.ToolStripButton

    Friend WithEvents tbZoomOut As System.Windows.Forms.ToolStripButton

#End Region

End Class
