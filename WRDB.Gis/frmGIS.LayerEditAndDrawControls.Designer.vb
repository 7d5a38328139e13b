Partial Class frmGIS
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuLayerEditCreateVector As ToolStripMenuItem
    Friend WithEvents mnuLayerEditFields As ToolStripMenuItem
    Friend WithEvents mnuLayerEditFieldsAdd As ToolStripMenuItem
    Friend WithEvents mnuLayerEditFieldsRemove As ToolStripMenuItem
    Friend WithEvents mnuLayerEditFieldsRename As ToolStripMenuItem
    Friend WithEvents mnuLayerEditAddShape As ToolStripMenuItem
    Friend WithEvents mnuLayerEditDeleteShape As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripSeparator
    Friend WithEvents mnuLayerEditClipRaster As ToolStripMenuItem
    Friend WithEvents mnuLayerEditCreateRaster As ToolStripMenuItem
    Friend WithEvents mnuLayerColoringScheme As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents mnuLayerEditCreateGrid As ToolStripMenuItem
    Friend WithEvents mnuLayerEditClipGrid As ToolStripMenuItem
    Friend WithEvents mnuLayerBot As ToolStripMenuItem
    Friend WithEvents mnuLayerBot2 As ToolStripMenuItem
    Friend WithEvents tbLayerBot As ToolStripButton
    Friend WithEvents cboLayerBasemap As ToolStripComboBox
    Friend WithEvents mnuAggregateHour As ToolStripMenuItem
    Friend WithEvents lblAnim As Label
    Friend WithEvents mnuDataGrid As ToolStripMenuItem
    Friend WithEvents mnuHelpWhatsThis As ToolStripMenuItem
    Friend WithEvents tbWhatsThis As ToolStripButton
    Friend WithEvents tbAnimMovie As ToolStripButton
    Friend WithEvents ToolStripSeparator30 As ToolStripSeparator
    Friend WithEvents mnuSelectClear As ToolStripMenuItem
    Friend WithEvents mnuSelectClear2 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As ToolStripSeparator
    Friend WithEvents mnuGraphTS2 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As ToolStripSeparator
    Friend WithEvents mnuGraphCombine As ToolStripMenuItem
    Friend WithEvents mnuDraw As ToolStripMenuItem
    Friend WithEvents mnuDrawArrow As ToolStripMenuItem
    Friend WithEvents mnuDrawLine As ToolStripMenuItem
    Friend WithEvents mnuDrawBox As ToolStripMenuItem
    Friend WithEvents mnuDrawEllipse As ToolStripMenuItem
    Friend WithEvents mnuDrawTextbox As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As ToolStripSeparator
    Friend WithEvents mnuDrawColor As ToolStripMenuItem
    Friend WithEvents mnuDrawWidth As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator34 As ToolStripSeparator
    Friend WithEvents mnuDrawDeleteAll As ToolStripMenuItem
    Friend WithEvents mnuDrawHideAll As ToolStripMenuItem
End Class
