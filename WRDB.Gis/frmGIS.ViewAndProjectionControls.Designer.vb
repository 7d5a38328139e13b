Imports Microsoft.WindowsAPICodePack.Dialogs
Imports DotSpatial.Controls.Docking
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports DotSpatial.Projections
Imports WRDB.Gis.Toolbox
Imports WRDB.Graph
Imports WRDB.Webmap
Imports wContour.Global
Imports ZedGraph
Imports System.Windows.Forms
Imports WRDB

Partial Class frmGIS
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tblMain As Windows.Forms.TableLayoutPanel
    Friend WithEvents mnuViewLegend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileMovie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolbar As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSaveAs As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLabels As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAttrTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbDataTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLegend As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuViewSelect As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents mnuSelect2 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents picLegend As System.Windows.Forms.Panel
    Friend WithEvents mnuToolsProjectionAssign As ToolStripMenuItem
    Friend WithEvents mnuToolsMeasure As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents mnuToolsProjectionReproject As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator20 As ToolStripSeparator
    Friend WithEvents mnuLayerShowAll As ToolStripMenuItem
    Friend WithEvents mnuLayerHideAll As ToolStripMenuItem
    Friend WithEvents mnuLayerShowAll2 As ToolStripMenuItem
    Friend WithEvents mnuLayerHideAll2 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As ToolStripSeparator
    Friend WithEvents mnuFileAddGroup As ToolStripMenuItem
    Friend WithEvents mnuFilePrint As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents mnuLayerExpandAll As ToolStripMenuItem
    Friend WithEvents mnuLayerCollapseAll As ToolStripMenuItem
    Friend WithEvents mnuToolsProjectionUTM As ToolStripMenuItem
    Friend WithEvents mnuToolsProjectionOther As ToolStripMenuItem
    Friend WithEvents StatusCoords As ToolStripStatusLabel
    Friend WithEvents StatusProjection As ToolStripStatusLabel
End Class
