' Declares the controls and state of a tabbed form that holds data grids, filter combo boxes and
' journal buttons. The constructor lays out the controls through InitializeComponent and then
' stores the progress reporter it is given. Dispose releases the component container before
' handing off to the base form.
Imports System.Data.Common
Imports WRDB.Data

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSupport
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgStations As System.Windows.Forms.DataGridView
    Friend WithEvents dgPCodes As System.Windows.Forms.DataGridView
    Friend WithEvents dgBranches As System.Windows.Forms.DataGridView
    Friend WithEvents dgTracking As System.Windows.Forms.DataGridView
    Friend WithEvents dgStaGrp As System.Windows.Forms.DataGridView
    Friend WithEvents dgJournal As DataGridView
    Friend WithEvents lblNumRecJournal As Label
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents cboJournalType As ComboBox
    Friend WithEvents btnJournal As Button
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents cboStationGrpFilter As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cboPCodeGrpFilter As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lnkConvertLatLong As LinkLabel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents cboJournalDisplay As ComboBox
    Friend WithEvents btnRename As Button
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents btnPaste As Button
    Friend WithEvents btnDeleteJournal As Button

    ''' <summary>
    ''' Each binding source is created by its field initializer, so it already exists when
    ''' InitializeComponent runs and lasts for the form's whole life.
    ''' </summary>
    Private bsJournal As New BindingSource
    Private bsPCodes As New BindingSource
    Private bsStations As New BindingSource
    Private bsTracking As New BindingSource
    ''' <summary>
    ''' Being ReadOnly, this one cancellation instance stays with the form, and its reference can
    ''' never be replaced after construction.
    ''' </summary>
    Private ReadOnly Cancellation As New clsCancellation

    Friend WithEvents cboTableGroup As System.Windows.Forms.ComboBox
    Private FilterString As String = ""
    Friend WithEvents GroupBox1 As GroupBox
    Private LastCombo As ComboBox = Nothing
    ''' <summary>
    ''' Starts as Nothing and is set only in the constructor, so it holds whatever the caller
    ''' passed, Nothing included.
    ''' </summary>
    Private Prog As IProgress(Of clsProgress) = Nothing
    Private UpdatePending As Boolean = False
    Private ValidateDataAdapter As DbDataAdapter

    Public Sub New(progress As IProgress(Of clsProgress))
        InitializeComponent()
        ' Assigned after InitializeComponent, so Prog is still Nothing while the controls are
        ' being set up.
        Me.Prog = progress
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Both tests matter: the container is released only on an explicit dispose, not on a
        ' finalizer call, and only when it exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are released even when
        ' there is no container.
        MyBase.Dispose(disposing)
    End Sub
End Class
