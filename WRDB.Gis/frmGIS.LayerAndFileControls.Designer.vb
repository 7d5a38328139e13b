Partial Class frmGIS
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbZoomPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomExtents As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPan As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbLayerRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbLayerTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLayerUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLayerDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLayerTop2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerUp2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerDown2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSepMovie As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLayerRemoveAll2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepLocation As ToolStripSeparator
    Friend WithEvents splitInfo As SplitContainer
    Friend WithEvents statusMain As StatusStrip
    Friend WithEvents StatusText As ToolStripStatusLabel
    Friend WithEvents StatusProgress As ToolStripProgressBar
    Friend WithEvents btnSelect As Button
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents lblLocation As ToolStripLabel
    Friend WithEvents txtLocation As ToolStripTextBox
    Friend WithEvents btnLocation As ToolStripButton
    Friend WithEvents mnuLayers As ToolStripMenuItem
    Friend WithEvents mnuLayerAdd As ToolStripMenuItem
    Friend WithEvents mnuLayerRemove As ToolStripMenuItem
    Friend WithEvents mnuLayerRemoveAll As ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mnuLayerTop As ToolStripMenuItem
    Friend WithEvents mnuLayerUp As ToolStripMenuItem
    Friend WithEvents mnuLayerDown As ToolStripMenuItem
    Friend WithEvents mnuFileNew As ToolStripMenuItem
    Friend WithEvents mnuFileOpenGroup As ToolStripMenuItem
    Friend WithEvents mnuFileSaveGroup As ToolStripMenuItem
    Friend WithEvents mnuFileSaveGroupAs As ToolStripMenuItem
    Friend WithEvents mnuFileOpenLast As ToolStripMenuItem
    Friend WithEvents mnuFileSepData As ToolStripSeparator
    Friend WithEvents tbOpenGroup As ToolStripButton
    Friend WithEvents tbSave As ToolStripButton
    Friend WithEvents tbOpenLast As ToolStripButton
    Friend WithEvents tbSepData As ToolStripSeparator
    Friend WithEvents tbOpen As ToolStripButton
End Class
