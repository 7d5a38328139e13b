' Declares the frmSeries form's designer-held controls, its private working state and fixed lists
' of option strings, and releases its component container when the form is disposed.
Imports WRDB.Data
Imports WRDB.Controls
Imports ZedGraph

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuFilesCalibTabs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilesCalibRpt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents mnuAddCombine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkMoreCriteria As CheckBox
    Friend WithEvents ctlMoreCriteria As ctlMoreCriteria
    Friend WithEvents tblSeries As TableLayoutPanel
    Friend WithEvents mnuCalcLoess As ToolStripMenuItem

    Private Cancellation As New clsCancellation
    Friend WithEvents dgvSeries As DGVEditor
    Private GraphType As modGraph.enumGraphType
    Private IndexList As New List(Of String)(New String() {"1", "2", "3", "4", "5"})
    Private IsClosing As Boolean = False
    Private MoreCriteria As New clsMoreCriteria
    ''' <summary>
    ''' Both filter fields are typed Object but start as an empty string rather than Nothing.
    ''' </summary>
    Private PCodesFilter As Object = ""
    Private SeriesGridToolTipText As String()
    Friend ShowOpen As Boolean = False
    ''' <summary>
    ''' Sizes are kept as strings and skip values, so the entry after "6" is "8", not "7".
    ''' </summary>
    Private SizeList As New List(Of String)(New String() {"1", "2", "3", "4", "5", "6", "8", "10", "12", "14", "16", "24", "48", "72"})
    Private StationsFilter As Object = ""

    ''' <summary>
    ''' Dashes become em dashes and periods become middle dots, so "-  .  -" turns into "—  ·  —",
    ''' while "None" and "Bars" pass through unchanged.
    ''' </summary>
    Private s As String = "None,----,-  -  -,.  .  .  .  .,-  .  -,- .  . -,Bars".Replace("-", "—").Replace(".", "·")
    ''' <summary>
    ''' This initializer reads s, so s must stay declared above it because field initializers run in
    ''' order; splitting on commas yields seven styles.
    ''' </summary>
    Private StyleList As New List(Of String)(s.Split(","))
    Private SymbolList As New List(Of String)(New String() {"None", "Circle", "Square", "Diamond", "Triangle", "Triangle Dn", "Star", "XCross", "Plus", "HDash", "VDash", "Box & Whisker", "B&W Outliers"})
    Private WidthList As New List(Of String)(New String() {"0", "1", "2", "3", "4", "5"})
    Private XAxisList As New List(Of String)(New String() {"Bottom", "Top"})
    Private YAxisList As New List(Of String)(New String() {"Left", "Right"})

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit dispose, and only if one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base dispose still runs when disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
