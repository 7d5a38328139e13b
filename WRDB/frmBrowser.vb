' Holds the state of a form built around a DGVEditor grid and the Dispose logic that frees its
' designer components. The fields cover a page cache, a fixed page size, a record cap, filter and
' sort lists, significant-figure settings and record counts. The constructor only runs the
' designer setup.
Imports System.Data.Common
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmBrowser
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtSQLString As TextBox
    Friend WithEvents mnuBlobProperties As ToolStripMenuItem
    Friend WithEvents btnClose As Button

    Private Const EditCaption = " (Now Editing)"
    Friend Const MaxRecords = 10000
    Private ReadOnly ActivePage As Integer = 0
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 15 filter strings, indexed 0 to 14.
    ''' </summary>
    Friend arFilters(14) As String
    Private ReadOnly Cancellation As New WRDB.Data.clsCancellation
    Friend WithEvents dgvBrowser As DGVEditor
    Private ReadOnly dictSigFigs As New Dictionary(Of String, Integer)
    Public IsLoading As Boolean = False
    Friend lstSortFields As New List(Of String)
    Private MaxCacheRow As Integer = 0
    Private MyDataReader As DbDataReader
    Private MyFileName As String
    Private MyFormCaption As String
    Friend MyProject As WRDB.Data.clsProject
    Private Prog As IProgress(Of WRDB.Data.clsProgress)
    Private ReadOnly MyTableFile As String
    Private ReadOnly MyTableIsView As Boolean = False
    Private ReadOnly MyTableName As String
    Friend MyTableType As WRDB.Data.clsProject.enumTableTypes
    Private PageCache As Cache = Nothing
    ''' <summary>
    ''' Read-only after construction; with MaxRecords at 10000, a full result spans 10000 / 1000 =
    ''' 10 pages.
    ''' </summary>
    Private ReadOnly PageSize As Integer = 1000
    Friend SqlString As String = ""
    ''' <summary>
    ''' Both counts start at -1, a value no real record count can take.
    ''' </summary>
    Private _MyRecordCount As Integer = -1
    Private _MyRecordCountTotal As Integer = -1
    Private IsRetrieving As Boolean = False
    Private _AllowEditing As Boolean
    Private _ShowAllOwnerRecords As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container can be Nothing, so it is checked first; when disposing is
        ' False, as from a finalizer, managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every path.
        MyBase.Dispose(disposing)
    End Sub

End Class
