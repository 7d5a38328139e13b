' Declares the main window's menu items, toolbar buttons, separators and combo boxes as WithEvents
' fields, and holds the form's non-control state. Because each control field is WithEvents,
' Handles clauses on this class attach to whatever instance the field currently holds. The
' non-control fields are the logger, the recent-item menus, a UI synchronization context, a folder
' watcher and MEF export state. Reference fields start as Nothing, so each one must be assigned
' before use.
Imports WRDB.Controls
Imports WRDB.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new instance to a WithEvents field detaches Handles-bound handlers from the old
    ''' control and attaches them to the new one. Setting the field to Nothing leaves that control's
    ''' events unhandled.
    ''' </summary>
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The toolbar is the WRDB.Controls ToolStripEx type rather than the standard ToolStrip, so the
    ''' buttons below are items hosted in that custom control.
    ''' </summary>
    Friend WithEvents tbMain As WRDB.Controls.ToolStripEx
    Friend WithEvents tbFileNewWorking As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbFileOpenSupport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepOpenSupport As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSelectAdv As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSelectSQL As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepSelect As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbRptSP As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRptS As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRptP As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepRpt As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbGraphTime As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbGraphScatter As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepGraph As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbEditDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSaveTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepOutput As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbFilePrefs As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileNewProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpenProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbFileNewProject As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbFileOpenProject As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepExplore As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbHelpContents As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbGraphDepth As ToolStripButton
    Friend WithEvents mnuEditJournal As ToolStripMenuItem
    Friend WithEvents mnuEditBrowser As ToolStripMenuItem
    Friend WithEvents mnuEditGrid As ToolStripMenuItem
    Friend WithEvents mnuEditRefresh As ToolStripMenuItem
    Friend WithEvents mnuEditShowAll As ToolStripMenuItem
    Friend WithEvents mnuEditResetOwner As ToolStripMenuItem
    Friend WithEvents mnuEditCount As ToolStripMenuItem
    Friend WithEvents mnuEditSort As ToolStripMenuItem
    Friend WithEvents mnuEditDropdowns As ToolStripMenuItem
    Friend WithEvents mnuEditFind As ToolStripMenuItem
    Friend WithEvents mnuEditFilter As ToolStripMenuItem
    Friend WithEvents mnuEditSepGrid As ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents mnuEditAppendRecord As ToolStripMenuItem
    Friend WithEvents mnuEditDeleteRecord As ToolStripMenuItem
    Friend WithEvents mnuFileOpenExternal As ToolStripMenuItem
    Friend WithEvents mnuImportData As ToolStripMenuItem
    Friend WithEvents mnuFileBMDUtil As ToolStripMenuItem
    Friend WithEvents mnuFileWorkspace As ToolStripMenuItem
    Friend WithEvents mnuFileSepWorkspace As ToolStripSeparator
    Friend WithEvents mnuFileOpenAlternate As ToolStripMenuItem
    Friend WithEvents mnuEditTimeSeries As ToolStripMenuItem
    Friend WithEvents tbEditTimeSeries As ToolStripButton
    Friend WithEvents tbFileOpenAlternate As ToolStripButton
    Friend WithEvents mnuMgmtScheduleImports As ToolStripMenuItem
    ''' <summary>
    ''' The saved-report selectors are ToolStripComboBox items placed directly in the toolbar rather
    ''' than buttons.
    ''' </summary>
    Friend WithEvents tbRptSaved As ToolStripComboBox
    Friend WithEvents tbSavedRBRpt As ToolStripComboBox
    Friend WithEvents mnuCalcSynth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportJoin As ToolStripMenuItem
    Friend WithEvents mnuExportSaved As ToolStripMenuItem
    Friend WithEvents mnuExportCreate As ToolStripMenuItem
    Friend WithEvents mnuExportEdit As ToolStripMenuItem
    Friend WithEvents mnuExportDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents mnuSaveMove As ToolStripMenuItem
    Friend WithEvents mnuAIGraph As ToolStripMenuItem
    Friend WithEvents mnuAIMap As ToolStripMenuItem
    Friend WithEvents mnuAIExport As ToolStripMenuItem
    Friend WithEvents mnuAIView As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
    Friend WithEvents mnuAIConfig As ToolStripMenuItem
    Friend WithEvents mnuAIPrompts As ToolStripMenuItem
    Friend WithEvents mnuAIChat As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator36 As ToolStripSeparator
    Friend WithEvents mnuRptACPProgress As ToolStripMenuItem
    Friend WithEvents mnuAIImport As ToolStripMenuItem
    Friend WithEvents mnuImportSaved As ToolStripMenuItem
    Friend WithEvents mnuImportSavedAI As ToolStripMenuItem
    Friend WithEvents mnuImportSavedCreate As ToolStripMenuItem
    Friend WithEvents mnuImportSavedEdit As ToolStripMenuItem
    Friend WithEvents mnuImportSavedDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As ToolStripSeparator

#Region "Member Variables"

    ''' <summary>
    ''' Both values are whole minutes. A Windows Forms Timer interval is in milliseconds, so 1
    ''' minute becomes 60000 and 10 minutes becomes 600000. Because they are Const, their values are
    ''' compiled into every use.
    ''' </summary>
    Private Const MessageTimerMinutes As Integer = 1
    Private Const MessageSnoozeMinutes As Integer = 10

    ''' <summary>
    ''' This field is Nothing until an exception is stored in it.
    ''' </summary>
    Private LastError As Exception

    ''' <summary>
    ''' Declaring these Friend lets other types in the same assembly reach the logger and the
    ''' recent-item menus.
    ''' </summary>
    Friend Logger As clsLogger
    Friend mruMenuProj As clsMruStripMenu
    Friend mruMenuTable As clsMruStripMenu
    Friend mruMenuGraph As clsMruStripMenu
    ''' <summary>
    ''' This is the same type as the three fields above. The full qualification adds nothing because
    ''' WRDB.Controls is already imported.
    ''' </summary>
    Friend mruMenuGIS As WRDB.Controls.clsMruStripMenu

    ''' <summary>
    ''' A WindowsFormsSynchronizationContext queues work onto the UI thread through Post
    ''' (asynchronous) or Send (blocking). Code on background threads can use it to touch controls
    ''' safely.
    ''' </summary>
    Friend SynchContext As WindowsFormsSynchronizationContext

    ''' <summary>
    ''' A value of 1000 ms equals one second.
    ''' </summary>
    Private Const progMinUpdateTimeMS As Integer = 1000

    Private lstFiles As List(Of String)
    ''' <summary>
    ''' Without a SynchronizingObject, FileSystemWatcher raises its events on thread-pool threads,
    ''' so its handlers cannot touch controls directly. It is IDisposable and keeps watching until
    ''' EnableRaisingEvents is false or it is disposed.
    ''' </summary>
    Private ScriptDirWatcher As IO.FileSystemWatcher

    Private QuerySQL As String

    ''' <summary>
    ''' The MEF Export attribute publishes this private field under the contract name "Shell" as a
    ''' ContainerControl. MEF reads the field through reflection when the export is pulled, so an
    ''' importer receives whatever value the field holds at that moment, including Nothing.
    ''' </summary>
    <System.ComponentModel.Composition.Export("Shell", GetType(ContainerControl))>
    Private Shell As ContainerControl

    Private tbGIS_LastClicked As ToolStripItem

#End Region

End Class
