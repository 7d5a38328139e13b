Imports Microsoft.VisualBasic.MsgBoxStyle
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Gis
Imports WRDB.Reports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend AllowEditMaster As Boolean = False

    Private AlreadyCheckedFirstTime As Boolean = False


    'File logger--not displayed to the user, for bug reporting


    'suspends drawing (map in edit mode when selecting data with wizards)
    Friend SuspendMapUpdate As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so that handlers using Handles attach to this timer.
    ''' </summary>
    Private WithEvents tmrMessages As New Timer

    ''' <summary>
    ''' objects that display information to the status bar and handles cancellation requests from it
    ''' </summary>
    ''' <remarks></remarks>
    Friend Cancellation As New clsCancellation
    Private LastStatus As String = ""
    ''' <summary>
    ''' Progress captures the synchronization context present when the form is built, so reports
    ''' raised from background tasks run WriteProgress on the form's thread as task-level progress.
    ''' </summary>
    Friend ReadOnly prog As New Progress(Of clsProgress)(Sub(p) WriteProgress(p, enumProgressType.Task))

    ''' <summary>
    ''' Same as prog, but reports are written as overall progress, so one operation can report both
    ''' levels at once.
    ''' </summary>
    Friend ReadOnly progAll As New Progress(Of clsProgress)(Sub(p) WriteProgress(p, enumProgressType.Overall))
    Private progLastTime As Integer = 0
    Private WithEvents StatusTimer As New Timer

    Private IsResizing As Boolean = False

    Private AlreadyChecked As Boolean = False


    'prevent opening the paste page multiple times when cancelling
    Private AlreadyShownPaste As Boolean = False

    'prevent showing reports multiple times when cancelling
    Private AlreadyShowed As Boolean = False

    Private AlreadyWarnedSelectTime As Boolean = False
    Private ConfirmSelectionBypass As Boolean = False
    Private SelectDataActive As Boolean = False
#Disable Warning IDE0044 ' Add readonly modifier
    Private AlreadyCheckedReport As Boolean = False
#Enable Warning IDE0044 ' Add readonly modifier

    Private ShowReportExcursionsShown As Boolean = False
    Private ShowReportScreenCritShown As Boolean = False

    'final name of table if saving to database (set upon cancelling the SaveNewTable window, so that pressing cancel twice will show the table as the same name in both places)
    Private NewTableName As String = ""

    ''' <summary>
    ''' InitializeComponent creates the WithEvents controls, so nothing may use them before this
    ''' call returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The debugger steps over this designer method rather than into it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False this is a finalizer call and other managed objects must not be
        ' touched, so components are released only on an explicit Dispose.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form must be disposed on every path, including when no designer components were
        ' created.
        MyBase.Dispose(disposing)
    End Sub

End Class
