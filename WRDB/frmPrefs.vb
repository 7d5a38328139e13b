' Designer-generated half of a Windows Forms dialog for editing settings, with tabs for database
' connection details, application, project and user options shown in property grids, and a
' security grid. It holds the controls as WithEvents fields, so Handles clauses can bind to their
' events. It also keeps per-instance option objects alongside a shared project reference and
' shared change flags. Dispose releases the designer component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrefs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on the explicit Dispose path (disposing True), never
        ' during finalization. It can be Nothing when no designer components were created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own window resources are freed even when
        ' there is no component container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields moves its Handles-bound
    ''' event handlers to that control.
    ''' </summary>
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents tabMain As TabControl
    Friend WithEvents tpDatabase As TabPage
    Friend WithEvents btnDatabaseName As Button
    Friend WithEvents txtDatabaseName As TextBox
    Friend WithEvents txtDataSource As TextBox
    Friend WithEvents lblDatabaseName As Label
    Friend WithEvents btnDataSource As Button
    Friend WithEvents lblDataSource As Label
    Friend WithEvents cboDatabaseType As ComboBox
    Friend WithEvents lblDatabaseType As Label
    Friend WithEvents txtUserName As TextBox
    Friend WithEvents lblUserName As Label
    Friend WithEvents txtPswd As TextBox
    Friend WithEvents lblPswd As Label
    Friend WithEvents tpAppOptions As TabPage
    Friend WithEvents btnTest As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents cboMasterTable As ComboBox
    Friend WithEvents lblMasterTable As Label
    Friend WithEvents pgAppOptions As PropertyGrid
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblNotes As Label
    Friend WithEvents btnCreateMaster As Button
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents lblTimeout As Label
    Friend WithEvents txtTimeout As TextBox
    Friend WithEvents btnHelp As Button
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents lnkClearRecent As LinkLabel
    Friend WithEvents tblConfig As TableLayoutPanel
    Friend WithEvents chkWindowsSecurity As CheckBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents tpProjOptions As TabPage
    Friend WithEvents pgProjOptions As PropertyGrid
    Friend WithEvents btnLogin As Button
    Friend WithEvents tpSecurity As TabPage
    Friend WithEvents dgSecurity As DataGridView
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents cboDefaultRole As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents btnRequestRole As Button
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents lblStatus As Label
    Friend WithEvents tpUserOptions As TabPage
    Friend WithEvents pgUserOptions As PropertyGrid
    Friend WithEvents mnuPropertyGrid As ContextMenuStrip
    Friend WithEvents mnuCollapse As ToolStripMenuItem
    Friend WithEvents mnuExpand As ToolStripMenuItem
    Friend WithEvents lblSchemaVersion As Label
    Friend WithEvents cboSchemaVersion As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtProjectPassword As TextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lnkCreateScripts As LinkLabel

    Private AppOptions As clsAppOptions
    ''' <summary>
    ''' Because this is Shared, a single project reference is seen by every instance of this form,
    ''' unlike the per-instance option objects around it.
    ''' </summary>
    Private Shared Project As WRDB.Data.clsProject
    Private ProjOptions As clsProjOptions
    Private UserOptions As clsUserOptions
    Private Prog As IProgress(Of WRDB.Data.clsProgress)
    ''' <summary>
    ''' These flags are Shared and start False only once per application run. Opening a new instance
    ''' of the form does not reset them.
    ''' </summary>
    Private Shared DatabaseHasChanged As Boolean = False
    Private Shared ProjectMustClose As Boolean = False

End Class
