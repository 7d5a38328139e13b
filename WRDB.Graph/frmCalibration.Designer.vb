Imports WRDB.Data
Imports WRDB.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstStationsAgg As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboTableMeas As System.Windows.Forms.ComboBox
    Friend WithEvents cboTableSim As System.Windows.Forms.ComboBox
    Friend WithEvents lstParmsAgg As System.Windows.Forms.ListBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkStationsMeas As System.Windows.Forms.CheckedListBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelLength As System.Windows.Forms.Label
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents chkParmsMeas As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkStationsSim As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkParmsSim As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblStaMeas As System.Windows.Forms.Label
    Friend WithEvents lblStaSim As System.Windows.Forms.Label
    Friend WithEvents lblParmMeas As System.Windows.Forms.Label
    Friend WithEvents lblParmSim As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnDeleteBranch As System.Windows.Forms.Button
    Friend WithEvents btnNewBranch As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tblMeas As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkBuildMeas As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tblSim As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents mnuChkList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCheckNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabSim As System.Windows.Forms.TabControl
    Friend WithEvents tblSimGeneral As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tpEFDC As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkEFDCDepth As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkEFDCParms As System.Windows.Forms.CheckedListBox
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboEFDCMinI As System.Windows.Forms.ComboBox
    Friend WithEvents cboEFDCMinJ As System.Windows.Forms.ComboBox
    Friend WithEvents cboEFDCMaxJ As System.Windows.Forms.ComboBox
    Friend WithEvents cboEFDCMaxI As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboEFDCWeightingParm As System.Windows.Forms.ComboBox
    Friend WithEvents mnuStaList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewSta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteSta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblEFDCNum As System.Windows.Forms.Label
    Friend WithEvents tpTools As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgEFDC As System.Windows.Forms.DataGridView
    Friend WithEvents btnEfdcBuildBranches As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblEfdcIndices As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboEfdcBranchType As System.Windows.Forms.ComboBox
    Friend WithEvents txtEfdcIndices As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents txtEfdcParmList As System.Windows.Forms.TextBox
    Friend WithEvents tblSimEFDC As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtMinDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtMaxDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpDepth As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMinDepth As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxDepth As System.Windows.Forms.TextBox
    Friend WithEvents mnuParmList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewParm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewParmAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteParm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteParmAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewStaChecked As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteStaAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnStationsAgg As SplitButton
    Friend WithEvents btnParmsAgg As SplitButton
    Friend WithEvents mnuAssignParm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkShow3D As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents pgFormat As PropertyGrid
    Friend WithEvents lstSeries As ListBox
    Friend WithEvents btnAddSeries As Button
    Friend WithEvents btnDeleteSeries As Button
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents pgGroup As PropertyGrid
    Friend WithEvents Label19 As Label
    Friend WithEvents lstGroup As ListBox
    Friend WithEvents btnAddGroup As Button
    Friend WithEvents btnDeleteGroup As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents mnuRenameSta As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents mnuRenameParm As ToolStripMenuItem
    Friend WithEvents mnuList As ContextMenuStrip
    Friend WithEvents mnuListAdd As ToolStripMenuItem
    Friend WithEvents mnuListDelete As ToolStripMenuItem
    Friend WithEvents lnkBuildGroups As LinkLabel
    Friend WithEvents mnuListDeleteAll As ToolStripMenuItem
    Friend WithEvents Label21 As Label
    Friend WithEvents cboSeriesOrder As ComboBox
    Friend WithEvents btnLoad As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents tblVariables As TableLayoutPanel
    Friend WithEvents btnVariables As Button
    Friend WithEvents txtVariables As TextBox
    Friend WithEvents tblSegments As TableLayoutPanel
    Friend WithEvents btnSegments As Button
    Friend WithEvents txtSegments As TextBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnHelp As Button

    Private Const DEPTH_AVERAGED As String = "Depth-Independent"
    Private dgvEFDC As DGVEditor

    Private _Calibration As clsCalibration

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
