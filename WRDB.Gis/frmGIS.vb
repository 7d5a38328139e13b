' Declares the designer-generated fields of a Windows Forms map form: WithEvents menu, toolbar,
' status and dialog controls, plus fields for map state such as working directories, layer
' references, a web map object and drawing settings. Because the class is Partial, every field
' declared here is visible to all other members of frmGIS. The declarations hold no logic
' themselves; inheriting Form makes this a window, and WithEvents lets methods with Handles
' clauses receive the controls' events.
#Region " Imports "

Imports System.Data.Common
Imports System.Drawing.Drawing2D
Imports DotSpatial.Controls
Imports DotSpatial.Controls.Ribbon
Imports DotSpatial.Data
Imports DotSpatial.Data.Forms
Imports DotSpatial.Plugins.Measure
Imports DotSpatial.Projections
Imports DotSpatial.Projections.Forms
Imports DotSpatial.Symbology
Imports DotSpatial.Symbology.Forms
Imports Microsoft.WindowsAPICodePack.Shell
Imports NetTopologySuite.Features
Imports NetTopologySuite.Geometries
Imports Open.Utilities
Imports Ookii.Dialogs.WinForms
Imports System.Threading

Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Db
Imports WRDB.Graph
Imports WRDB.Webmap

Imports Label = System.Windows.Forms.Label
Imports Point = System.Drawing.Point
Imports Timer = System.Windows.Forms.Timer
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmGIS
    Inherits Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents on each control lets any frmGIS method declared with a Handles clause receive its
    ''' Click or other events; the separators only group related menu entries visually.
    ''' </summary>
    Friend WithEvents mnuDrawShowAll As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As ToolStripSeparator
    Friend WithEvents tbDraw As ToolStripDropDownButton
    Friend WithEvents tbDrawArrow As ToolStripMenuItem
    Friend WithEvents tbDrawLine As ToolStripMenuItem
    Friend WithEvents tbDrawBox As ToolStripMenuItem
    Friend WithEvents tbDrawEllipse As ToolStripMenuItem
    Friend WithEvents tbDrawTextbox As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator36 As ToolStripSeparator
    Friend WithEvents tbDrawColor As ToolStripMenuItem
    Friend WithEvents tbDrawWidth As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As ToolStripSeparator
    Friend WithEvents tbDrawDeleteAll As ToolStripMenuItem
    Friend WithEvents tbDrawHideAll As ToolStripMenuItem
    Friend WithEvents tbDrawShowAll As ToolStripMenuItem
    Friend WithEvents sepSelectCopy As ToolStripSeparator
    Friend WithEvents mnuSelectCopy As ToolStripMenuItem
    Friend WithEvents StatusCancel As ToolStripStatusLabel
    Friend WithEvents mnuViewOptions As ToolStripMenuItem
    Friend WithEvents tbViewOptions As ToolStripButton
    Friend WithEvents Label8 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSelectAll As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents chkMoreCriteria As CheckBox
    Friend WithEvents ctlMoreCriteria As ctlMoreCriteria
    Friend WithEvents cboStatistic As ComboBox
    Friend WithEvents mnuLayerPropDetails As ToolStripMenuItem
    Friend WithEvents mnuLayerPropForm As ToolStripMenuItem
    Friend WithEvents mnuLayerSave As ToolStripMenuItem

#Region " Declarations "

    ''' <summary>
    ''' Month 3 and day 15 form one date, March 15, as the first bound of the growing period, so the
    ''' two constants must be changed together.
    ''' </summary>
    Private Const GrowingMonth1 As Integer = 3
    Private Const GrowingDay1 As Integer = 15

    ''' <summary>
    ''' Second bound, month 11 and day 15, i.e. November 15, so the period with the first bound runs
    ''' from mid March to mid November.
    ''' </summary>
    Private Const GrowingMonth2 As Integer = 11
    Private Const GrowingDay2 As Integer = 15

    Friend BackgroundColor As String 'used for animation export
    Friend CacheDirectory As String

    Friend LayerDirectory As String

    Private ModeSettings As structMode

    Private mru As clsMruStripMenu

    Private SuspendMapUpdate As Boolean
    ''' <summary>
    ''' A WindowsFormsSynchronizationContext posts delegates onto the thread that owns the form,
    ''' which WinForms requires before any control is updated.
    ''' </summary>
    Private SynchContext As WindowsFormsSynchronizationContext

    ''' <summary>
    ''' Declared WithEvents so frmGIS methods can handle events raised by the web map object through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents WebMap As clsWebMap

    Friend WRDBContourLayer As MapLineLayer
    Friend WRDBGridLayer As MapPolygonLayer
    Private WRDBStationsLayer As MapPointLayer

#End Region

#Region " Drawing "

    Private _MapMode As enumMapMode

    Private _AOIRectangle As RectangleF
    ReadOnly itemIndexDrag As Integer
    ReadOnly itemIndexDrop As Integer

    ''' <summary>
    ''' Being a Const, the value 12 is fixed at compile time, and Friend access lets other code in
    ''' the assembly read it as frmGIS.DrawArrowSize.
    ''' </summary>
    Friend Const DrawArrowSize As Integer = 12
    Friend DrawMode As enumDrawMode
    Private DrawPt1 As Coordinate
    Friend DrawType As enumDrawType

#End Region

#Region " Locally used DotSpatial modules "

#End Region

#Region " Drag and drop "

    ''' <summary>
    ''' ReadOnly means these three fields can be assigned only in their declaration or in a
    ''' constructor of frmGIS.
    ''' </summary>
    ReadOnly startext As Extent
    ReadOnly startx As Double
    ReadOnly starty As Double

#End Region

#Region " Animation "

#End Region
End Class
