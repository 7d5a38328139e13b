' Declares the explorer form's controls, its warning text and its shared state, and handles
' disposal and construction. Progress reports from background work reach the form through the prog
' field, which turns each report into a call to TaskStart and TaskProgress, or to TaskEnd. The
' Boolean flags and the cancellation object are shared by the form's other methods.
Imports WRDB.Common
Imports WRDB.Data
Imports WRDB.Reports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmDBExplorer
  Inherits System.Windows.Forms.Form
  'Partial class for form used to run the database explorer utility

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Try/Finally makes the base Dispose run even if disposing the component container throws.
    Try
      ' When disposing is False the call comes from the finalizer, so managed components are left
      ' alone.
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents btnHelp As Button
  Friend WithEvents btnIndices As Button
  Friend WithEvents mnuIndices As ToolStripMenuItem
  Friend WithEvents lnkTimeout As LinkLabel
  Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
  Friend WithEvents btnSearch As Button
  Friend WithEvents mnuSearch As ToolStripMenuItem
  Friend WithEvents btnDisplayDups As Button
  Friend WithEvents mnuDisplayDups As ToolStripMenuItem
  Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
  Friend WithEvents btnFilter As Button
  Friend WithEvents mnuSchema As ToolStripMenuItem
  Friend WithEvents btnSave As Button
  Friend WithEvents btnLoad As Button
  Friend WithEvents HelpProvider1 As HelpProvider
  Friend WithEvents btnArchive As Button
  Friend WithEvents mnuArchive As ToolStripMenuItem
  Friend WithEvents lblDatabaseInfo As Label
  Friend WithEvents SplitContainer2 As SplitContainer
  Friend WithEvents btnRefresh As Button
  Friend WithEvents btnToggleType As Button
  Friend WithEvents ProgressBarTask As ProgressBar
  Friend WithEvents tblForm As TableLayoutPanel
  Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
  Friend WithEvents Label4 As Label
  Friend WithEvents Label5 As Label
  Friend WithEvents btnSchema As Button
  Friend WithEvents btnInfo As Button
  Friend WithEvents mnuInfo As ToolStripMenuItem
  Friend WithEvents btnRunSQL As Button
  Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
  Friend WithEvents mnuCopySchemaSelectAll As ToolStripMenuItem
  Friend WithEvents mnuCopySchemaTable As ToolStripMenuItem
  Friend WithEvents btnCreateAI As Button

#Region "Constants"
  ''' <summary>
  ''' The two leading carriage returns put a blank line between this note and any message text it is
  ''' appended to.
  ''' </summary>
  Private Const TrackingWarning As String = vbCr + vbCr + "(Note that Tracking table records are automatically changed to reflect the results of this operation.)"
#End Region '#Region "Constants"

#Region "Class-level fields"
  Private AlreadyWarned As Boolean = False
  Private AlreadyWarnedImport As Boolean = False
  Private Cancellation As New clsCancellation
  Private dgvResults As Controls.DGVEditor
  Private ErrorAlreadyDisplayed As Boolean = False
  Private PriorTimeout As Integer
  Private QuerySQL As String
  ''' <summary>
  ''' Progress(Of T) captures the synchronization context when the form is constructed and runs this
  ''' handler there, so the Task calls can touch the controls. A Nothing report or empty text ends
  ''' the task display. For example, a report with Text "Loading" and Pct 40 calls
  ''' TaskStart("Loading") and then TaskProgress(40).
  ''' </summary>
  Private prog As New Progress(Of clsProgress)(Sub(p)
                                                 If p Is Nothing OrElse p.Text = "" Then
                                                   TaskEnd()
                                                 Else
                                                   TaskStart(p.Text)
                                                   TaskProgress(p.Pct)
                                                 End If
                                               End Sub)
  Private ExecuteAlreadyWarned As Boolean = False
#End Region '#Region "Class-level fields"

  ''' <summary>
  ''' InitializeComponent must run first so the WithEvents control fields are assigned before any
  ''' other code uses them.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
  End Sub

End Class
