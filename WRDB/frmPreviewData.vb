' Declares the controls and state of a Windows Forms dialog as one half of a partial class. Each
' control is a WithEvents field, so handlers can attach to it with Handles clauses; the fields
' stay Nothing until the constructor runs InitializeComponent. A few more fields hold a header
' file name, an initializing flag, a tree view form and an import object, and Dispose frees the
' component container before the base form cleans up.
Imports WRDB.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmPreviewData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispose frees this container, and it may be Nothing, which the guard there allows for.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The Public fields in this block can be reached from outside the assembly, unlike the Friend
    ''' fields below.
    ''' </summary>
    Public WithEvents btnOptions As Button
    Public WithEvents btnSave As Button
    Public WithEvents btnLoad As Button
    Public WithEvents btnCancel As Button
    Public WithEvents btnContinue As Button
    Public WithEvents lblDefaults As Label
    Public WithEvents lblHeader As Label
    Public WithEvents chkDST As CheckBox
    Public WithEvents cboIncrement As ComboBox
    Public WithEvents txtRowIncr As TextBox
    Public WithEvents chkUseHeadings As CheckBox
    Public WithEvents lblRowIncr As Label
    Friend WithEvents dgvData As DataGridView
    Friend WithEvents dgvHeader As DataGridView
    Friend WithEvents chkDelimTab As CheckBox
    Friend WithEvents txtDelimOther As TextBox
    Friend WithEvents chkDelimOther As CheckBox
    Friend WithEvents chkDelimSpaces As CheckBox
    Friend WithEvents cboImportIndex As ComboBox
    Friend WithEvents lblImportIndex As Label
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents btnHelp As Button
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents btnLoadLast As Button
    Friend WithEvents btnView As Button
    Friend WithEvents tblDefaults As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txtDescription As TextBox
    Friend WithEvents txtMonth As TextBox
    Friend WithEvents txtDay As TextBox
    Friend WithEvents txtYear As TextBox
    Friend WithEvents txtTime As TextBox
    Friend WithEvents txtLEW As TextBox
    Friend WithEvents txtDepth As TextBox
    Friend WithEvents txtMult As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents cboStationID As ComboBox
    Friend WithEvents cboPCode As ComboBox
    Friend WithEvents cboCCode As ComboBox
    Friend WithEvents cboLCode As ComboBox
    Friend WithEvents cboSCode As ComboBox
    Friend WithEvents cboQCode As ComboBox
    Friend WithEvents cboAgency As ComboBox
    Friend WithEvents cboStaGrp As ComboBox
    Friend WithEvents cboPCodeGrp As ComboBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnJournal As Button
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents chkBackup As CheckBox
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents chkHideIgnore As CheckBox
    Friend WithEvents lnkException As LinkLabel
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents lblData As Label
    Friend WithEvents chkDelimComma As CheckBox
    Friend WithEvents dgvhData As Controls.DGVEditor
    Friend WithEvents dgvhHeader As Controls.DGVEditor

    Friend HeaderFile As String    'name of the .hdr file to use

    ''' <summary>
    ''' A Private Boolean field, so it starts as False for each new form.
    ''' </summary>
    Private Initializing As Boolean

    ''' <summary>
    ''' Dim at class level declares a Private field, like the Private fields around it.
    ''' </summary>
    Dim TreeList As String              'sometimes needed
    Dim TreeviewForm As frmTreeView     'Parent's treeview form
    ''' <summary>
    ''' Nothing until assigned, so any code that uses it must assign it first.
    ''' </summary>
    Private WRDBImport As clsWRDBImport   'used for the import step

    ''' <summary>
    ''' InitializeComponent has to run before any control field is touched, because the fields above
    ''' are Nothing until it creates them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when the call comes from the finalizer, where managed objects must
        ' not be touched, and components is Nothing if nothing was ever added to it.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so the form's own handle and child controls are still
        ' released.
        MyBase.Dispose(Disposing)
    End Sub
End Class
