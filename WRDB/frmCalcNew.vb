' Declares the controls of a Windows Forms dialog as fields: combo boxes, text boxes, labels,
' buttons, nested layout panels, an image list, help and tooltip providers, and a context menu
' with its items and separators. Dispose releases the designer's component container before the
' base form tears down its own resources. The class is Partial, so these fields and the two
' private helpers at its end belong to the same form type as any other part that defines its
' behavior.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCalcNew
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if releasing the component container throws,
        ' so the form's handle and child controls are still released.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True), not
            ' from a finalizer. The container stays Nothing when no component needing it was
            ' added, hence the null check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs on both the disposing and the finalizer path, so the base form always gets to
            ' clean up its own state.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers attach to these controls through Handles clauses. Reassigning
    ''' a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCalcType As System.Windows.Forms.ComboBox
    Friend WithEvents cboPCodeIn As System.Windows.Forms.ComboBox
    Friend WithEvents lblPCodeIn As System.Windows.Forms.Label
    Friend WithEvents cboCCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents cboPCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblEquation As System.Windows.Forms.Label
    Friend WithEvents txtEquation As System.Windows.Forms.TextBox
    Friend WithEvents cboOperation As System.Windows.Forms.ComboBox
    Friend WithEvents cboConvert As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboPercent As System.Windows.Forms.ComboBox
    Friend WithEvents cboPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlEquation As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtThreshDev As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cboTableName As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboPCodeIn2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPCodeIn2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents btnSaved As System.Windows.Forms.Button
    ''' <summary>
    ''' ContextMenuStrip whose items follow: select, save, delete and an all entry, split into
    ''' groups by three separators.
    ''' </summary>
    Friend WithEvents mnuSaved As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCalcSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalcAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalcSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSep0 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlSine As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlAverages As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlFilter As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Holds an instance of the program's INI-file class. It has no initializer, so it is Nothing
    ''' until some code assigns it.
    ''' </summary>
    Private iniSaved As Data.clsIniFile
    ''' <summary>
    ''' Progress sink typed on the program's progress class. Callers pass values to its Report
    ''' method; it is Nothing until assigned.
    ''' </summary>
    Private Prog As IProgress(Of Data.clsProgress)
End Class
