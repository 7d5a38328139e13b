' Holds the controls and data fields of a designer-generated Windows form: refresh and clear
' buttons, an outlier checkbox, a two-page tab control with a ZedGraph chart, five database data
' adapters, a database object, a nested statistics dictionary, a file path and a progress
' reporter. Dispose releases the designer's component container before the base form.
Imports WRDB.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' The components are released only on an explicit Dispose, not during finalization.
            ' The field is Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnRefreshRaw As System.Windows.Forms.Button
    Friend WithEvents btnRefreshStats As System.Windows.Forms.Button
    Friend WithEvents chkOutlier As System.Windows.Forms.CheckBox
    Friend WithEvents TabStationStats As System.Windows.Forms.TabControl
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents zgStationStats As ZedGraph.ZedGraphControl
    Friend WithEvents btnClearTable As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel

    Private daStations As System.Data.Common.DbDataAdapter
    Private daPCodes As System.Data.Common.DbDataAdapter
    Private daDefaults As System.Data.Common.DbDataAdapter
    Private daPS_Timeseries As System.Data.Common.DbDataAdapter
    Private daSettings As System.Data.Common.DbDataAdapter
    Private DB As clsDB

    ''' <summary>
    ''' A lookup needs both string keys. Indexing a missing outer key throws KeyNotFoundException,
    ''' so check it first.
    ''' </summary>
    Private dictStationStats As Dictionary(Of String, Dictionary(Of String, clsStats(,)))

    Private _MDBFile As String

    ''' <summary>
    ''' Report calls on this interface pass clsProgress values to whatever handler created it.
    ''' </summary>
    Private Prog As IProgress(Of clsProgress)

End Class
