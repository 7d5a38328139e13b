' Builds one parameter's row in the station statistics grid and its matching curve on the station
' statistics chart. AddStatRow reads the monthly and annual stats for a station and parameter from
' dictStationStats. It picks the figure chosen in cboStatistic, shades each cell by where its
' value came from, and collects the same values as points for a line. Option Strict Off lets the
' Object results of IIf and Choose be assigned to typed variables without casts.
Option Strict Off

Imports System.IO
Imports WRDB.Controls
Imports WRDB.Data
Imports ZedGraph


Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    Private Cancellation As New clsCancellation

    Private CrossTabProcModified As Boolean = False
    Private CrossTabProcNeedsUpdate As Boolean = True
    Private CrossTabRawNeedsUpdate As Boolean = True
    Private dsLSPC As New DataSet
    Private lstParm As New List(Of String)

    Public Sub New(MDBFile As String, progress As IProgress(Of clsProgress))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _MDBFile = MDBFile
        Me.Prog = progress
        Me.Text = "Export Selected Data to LSPC - " & Path.GetFileName(_MDBFile)
    End Sub
    Private WithEvents dgvStations As DGVEditor
    Private WithEvents dgvPCodes As DGVEditor
    Private WithEvents dgvDefaults As DGVEditor
    Private WithEvents dgvSummary As DGVEditor
    Private WithEvents dgvModelParm As DGVEditor
    Private WithEvents dgvStationDefaults As DGVEditor
    Private WithEvents dgvCrossTabRaw As DGVEditor
    Private WithEvents dgvCrossTabProc As DGVEditor
    Private WithEvents dgvTimeseries As DGVEditor

    Private Sub AddStatRow(StationID As String, StatType As enumStatType, Parm As String, LineColor As Color, Symbol As SymbolType)
        Dim pl As New PointPairList
        Dim zLine As New ZedGraph.LineItem(Parm)

        Dim dg As DataGridView = dgStationStats
        ' The new row is always the last one, which is why the cell writes below index it with
        ' RowCount - 1.
        dg.Rows.Add(New String() {Parm})

        ' Columns 1 to 12 hold the months and column 13 holds the annual figure, which the stats
        ' store at index 0.
        For Month As Integer = 1 To 13
            Dim stats As clsStats = dictStationStats(StationID)(Parm)(StatType, IIf(Month = 13, 0, Month))

            ' Choose is 1-based, hence the + 1. Options 6 and 7 are outlier bounds: with Avg 10,
            ' StdDev 2 and txtOutlier "1.5", the lower bound is 10 - 3 = 7. Val gives 0 for
            ' non-numeric text, so both bounds then equal the average.
            Dim SelValue As Double = Choose(cboStatistic.SelectedIndex + 1, stats.Avg, stats.StdDev, stats.Min, stats.Max, stats.Items.Count, stats.Avg - stats.StdDev * Val(txtOutlier.Text), stats.Avg + stats.StdDev * Val(txtOutlier.Text), stats.NumOutliers)

            dgStationStats(Month, dgStationStats.RowCount - 1).Value = SelValue
            Dim Clr As Color = Color.White
            Dim Tooltip As String = ""
            ' Source shading applies only when the average is shown.
            If cboStatistic.SelectedIndex = 0 Then
                Select Case stats.Source
                    Case clsStats.enumSource.Unknown
                        Clr = Color.Red
                        Tooltip = "Unknown value!"
                    Case clsStats.enumSource.Defaults
                        Clr = Color.LightPink
                        Tooltip = "Global default"
                    Case clsStats.enumSource.FoundData
                        Clr = Color.White
                    Case clsStats.enumSource.Annual
                        Clr = Color.LightBlue
                        Tooltip = "Annual average"
                End Select
            End If
            ' This tests the annual count, not this month's. A parameter with no data at all is
            ' shaded pink in every column, and when the average is shown its values are blanked.
            If dictStationStats(StationID)(Parm)(StatType, 0).Items.Count = 0 Then
                'we didn't have any data at all, so we will NOT change the units, just change the shading
                Clr = Color.LightPink
                Tooltip = "No data; will use global defaults"
                If cboStatistic.SelectedIndex = 0 Then dgStationStats(Month, dgStationStats.RowCount - 1).Value = DBNull.Value
            End If
            dgStationStats(Month, dgStationStats.RowCount - 1).Style.BackColor = Clr
            dgStationStats(Month, dgStationStats.RowCount - 1).ToolTipText = Tooltip

            Dim StdDev As Double = dictStationStats(StationID)(Parm)(StatType, IIf(Month = 13, 0, Month)).StdDev
            Dim stdx As Double = Val(txtOutlier.Text)

            ' The X value is the column number, so the annual point plots at 13.
            pl.Add(Month, SelValue)

            'Important to set this back to Nothing!!
            stats = Nothing

            ' Counts display as whole numbers and every other statistic shows three decimals.
            dg.Columns(Month).DefaultCellStyle.Format = IIf(cboStatistic.Text.StartsWith("Number"), "N0", "N3")
            dg.Columns(Month).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dg.Columns(Month).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Next

        ' Nothing here clears earlier rows or curves, so repeated calls keep adding to the grid
        ' and the chart.
        zgStationStats.GraphPane.CurveList.Add(New LineItem(Parm, pl, LineColor, Symbol, 1))

        dg = Nothing
    End Sub

End Class
