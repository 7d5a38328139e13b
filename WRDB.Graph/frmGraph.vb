' Declares part of a Windows Forms graph window: its menu and toolbar items, an animation TrackBar
' with a fixed maximum, a recently used file list, a synchronization context and an axis object.
' The controls are declared WithEvents, so handlers elsewhere in this partial class can attach to
' them with Handles clauses instead of AddHandler calls. The WindowsFormsSynchronizationContext
' type lets work done off the UI thread post results back to the thread that owns these controls.
#Region "Imports"

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Imports System.Threading
Imports WRDB
Imports WRDB.Data
Imports ZedGraph

#End Region

''' <summary>
''' Graph form
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region "Controls"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each range choice is its own field rather than an entry in a list, so adding a choice means
    ''' declaring another field and giving it its own handler.
    ''' </summary>
    Friend WithEvents tbRMileRange1 As ToolStripMenuItem
    Friend WithEvents tbRMileRange2 As ToolStripMenuItem
    Friend WithEvents tbRMileRange5 As ToolStripMenuItem
    Friend WithEvents tbRMileRange10 As ToolStripMenuItem
    Friend WithEvents tbRMileRange25 As ToolStripMenuItem
    Friend WithEvents tbRMileRange50 As ToolStripMenuItem
    Friend WithEvents tbRMileRange75 As ToolStripMenuItem
    Friend WithEvents tbRMileRange100 As ToolStripMenuItem
    Friend WithEvents tbRMileRange150 As ToolStripMenuItem
    Friend WithEvents tbRMileRange250 As ToolStripMenuItem
    Friend WithEvents tbRMileRange500 As ToolStripMenuItem
    ''' <summary>
    ''' The time window items below are ToolStripMenuItem fields, so each one can carry a checked
    ''' state to show which window is currently selected.
    ''' </summary>
    Friend WithEvents tbTimeWindow As ToolStripDropDownButton
    Friend WithEvents tbTimeWindow0Mn As ToolStripMenuItem
    Friend WithEvents tbTimeWindow1Mn As ToolStripMenuItem
    Friend WithEvents tbTimeWindow5Mn As ToolStripMenuItem
    Friend WithEvents tbTimeWindow15Mn As ToolStripMenuItem
    Friend WithEvents tbTimeWindow30Mn As ToolStripMenuItem
    Friend WithEvents tbTimeWindow1Hr As ToolStripMenuItem
    Friend WithEvents tbTimeWindow2Hr As ToolStripMenuItem
    Friend WithEvents tbTimeWindow6Hr As ToolStripMenuItem
    Friend WithEvents tbTimeWindow12Hr As ToolStripMenuItem
    Friend WithEvents tbTimeWindow1Dy As ToolStripMenuItem
    Friend WithEvents tbTimeWindow3Dy As ToolStripMenuItem
    Friend WithEvents tbTimeWindow1Wk As ToolStripMenuItem
    Friend WithEvents tbTimeWindow2Wk As ToolStripMenuItem
    Friend WithEvents tbTimeWindow1Mo As ToolStripMenuItem
    Friend WithEvents tbTimeWindow3Mo As ToolStripMenuItem
    Friend WithEvents tbTimeWindow6Mo As ToolStripMenuItem
    Friend WithEvents tbTimeWindow1Yr As ToolStripMenuItem
    ''' <summary>
    ''' Unlike the items above it, this one's name gives no fixed span.
    ''' </summary>
    Friend WithEvents tbTimeWindowAll As ToolStripMenuItem
    ''' <summary>
    ''' Setting TrackBar.Value outside Minimum..Maximum throws ArgumentOutOfRangeException, so any
    ''' position computed from a time must be clamped to that range before it is assigned.
    ''' </summary>
    Friend WithEvents trkAnim As TrackBar
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents mnuViewToolbars As ToolStripMenuItem
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new instance to one of them detaches its
    ''' Handles-bound handlers from the old item and attaches them to the new one.
    ''' </summary>
    Friend WithEvents mnuToolbarMain As ToolStripMenuItem
    Friend WithEvents mnuToolbarText As ToolStripMenuItem
    Friend WithEvents mnuToolbarStatus As ToolStripMenuItem
    Friend WithEvents mnuToolbarAnim As ToolStripMenuItem
    Friend WithEvents mnuFilePrintSetup As ToolStripMenuItem
    Friend WithEvents tbOpenGroup As ToolStripButton
    Friend WithEvents mnuGraphPlotVersus As ToolStripMenuItem
    Friend WithEvents mnuGraphPlotRM As ToolStripMenuItem
    Friend WithEvents mnuGraphPlotSeg As ToolStripMenuItem
    ''' <summary>
    ''' This drop-down and its two items are declared separately from the similarly named menu items
    ''' above, so the two sets of controls do not share any state by themselves.
    ''' </summary>
    Friend WithEvents tbPlotVersus As ToolStripDropDownButton
    Friend WithEvents tbPlotVsRM As ToolStripMenuItem
    Friend WithEvents tbPlotVsSeg As ToolStripMenuItem
    Friend WithEvents ToolTip As ToolTip
    ''' <summary>
    ''' The speed item names carry no numeric value, so any delay they stand for has to come from
    ''' the code that handles them.
    ''' </summary>
    Friend WithEvents tbAnimSpeed As ToolStripDropDownButton
    Friend WithEvents SlowestToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SlowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MediumToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FastToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FastestToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuTabGraphRemoveAllButThis As ToolStripMenuItem
    Friend WithEvents StatusCancel As ToolStripStatusLabel

#End Region

#Region "Constants"

    ''' <summary>
    ''' Maximum value of frmGraph.trkAnim
    ''' </summary>
    Private Const TrkAnimMaxValue = 10000

#End Region

#Region "Fields"

    ''' <summary>
    ''' Recently used file list
    ''' </summary>
    Friend mru As WRDB.Controls.clsMruStripMenu

    ''' <summary>
    ''' Synchronization context
    ''' </summary>
    Private SynchContext As System.Windows.Forms.WindowsFormsSynchronizationContext

    ''' <summary>
    ''' This field is private and is not declared WithEvents, so no Handles clause in this class can
    ''' bind to events that clsAxis may raise.
    ''' </summary>
    Private _Axis As clsAxis

#End Region

End Class
