' Declares one partial piece of a Windows Forms form: control fields declared WithEvents, private
' state fields, and a Dispose override. Dispose first releases the components container, then
' always hands off to the base Form.
Imports System.Drawing.Drawing2D
Imports WRDB.Data
Imports ZedGraph
Imports WRDB.Controls
Imports Microsoft.VisualBasic.CompilerServices
Imports WRDB.Graph

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmTimeSeriesEditor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to a
    ''' field moves that binding to it.
    ''' </summary>
    Friend WithEvents tbLyrAdj As ToolStripMenuItem
    Friend WithEvents tbLyrSel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbLyrChg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectWin As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblMonStationID As System.Windows.Forms.Label
    Friend WithEvents lblMonPCode As System.Windows.Forms.Label
    Friend WithEvents lblMonCCode As System.Windows.Forms.Label
    Friend WithEvents lblMonLCode As System.Windows.Forms.Label
    Friend WithEvents cboMonQCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblMonQCode As System.Windows.Forms.Label
    Friend WithEvents lnkMonShow As System.Windows.Forms.LinkLabel
    Friend WithEvents cboFldQCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblFldTable As System.Windows.Forms.Label
    Friend WithEvents lblFldPCode As System.Windows.Forms.Label
    Friend WithEvents lblFldStationID As System.Windows.Forms.Label
    Friend WithEvents lnkFldShow As System.Windows.Forms.LinkLabel
    Friend WithEvents lblFldCCode As System.Windows.Forms.Label
    Friend WithEvents lblFldLCode As System.Windows.Forms.Label
    Friend WithEvents lblFldQCode As System.Windows.Forms.Label
    Friend WithEvents lblOutlierMax As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblRefreshing As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button

    ''' <summary>
    ''' Progress reports go through the standard IProgress(Of T) interface, carrying clsProgress
    ''' values.
    ''' </summary>
    Private Prog As IProgress(Of clsProgress)
    ''' <summary>
    ''' Point is a value type, so these start at (0,0) rather than Nothing.
    ''' </summary>
    Private DrawPt1 As Point
    Private DrawPt2 As Point
    Private LastPt2 As Point
    Private LastTooltip As String
    ''' <summary>
    ''' The record lists and tables stay Nothing until assigned, so any code reading them must check
    ''' for that first.
    ''' </summary>
    Private AdjDataRecords As List(Of clsDataRecord)
    Private Cancellation As clsCancellation
    Private DrawMode As clsGraphTab.enumDrawMode
    Private FldDataRecords As List(Of clsDataRecord)
    Private FldDataTable As clsWRDBTable
    Private FormHelp As String
    Private MonDataRecords As List(Of clsDataRecord)
    Private MonDataTable As clsWRDBTable
    ''' <summary>
    ''' Enum fields start at their zero-valued member, and SelectedByWindow starts False.
    ''' </summary>
    Private PendingAction As enumAction
    Private SavDataTable As clsWRDBTable
    Private SelDataRecords As List(Of clsDataRecord)
    Private SelectedByWindow As Boolean

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if disposing the components throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' skipped; AndAlso also avoids touching a Nothing container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form then disposes its child controls and window handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
