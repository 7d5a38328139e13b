' Takes an edit made in the current cell of the series grid and stores it in the matching
' clsSeries of the active graph tab, then updates the dependent cells, the data and the graph.
' SaveGrid works in three passes, each keyed on the edited column. The first pass stores the
' value; for table, station and parameter edits it also refills the dependent dropdown lists and
' moves their values back into range. The second pass handles columns that select data: it reloads
' the data, relabels the series and resets axes and animation settings. The last pass recalculates
' the scales where needed and redraws.
Imports WRDB.Data.clsWRDBTable
Imports ZedGraph
Imports ICSharpCode.SharpZipLib.Zip.Compression
Imports ZedGraph.GraphPane
Imports WRDB.Graph.modGraph
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.VisualBasic.Logging
Imports System.Data.Common
Imports System.Drawing.Drawing2D
Imports WRDB.Data

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

#Region "FillGrid"
    ''' <summary>
    ''' The cancellation token is passed to every data load and date-setting call, so a cancelled
    ''' edit can stop partway through.
    ''' </summary>
    Private Async Sub SaveGrid(ct As Threading.CancellationToken)
        Dim row As Integer = dgSeries.CurrentCellAddress.Y
        Dim col As enumCol = dgSeries.CurrentCellAddress.X
        Dim v As Object = dgSeries.CurrentCell.FormattedValue
        ' A negative row means no grid row is current, so nothing is stored.
        If row < 0 Then Exit Sub
        ' The grid row index is used directly as the series index, so the grid rows must stay in
        ' the same order as the tab's Series list.
        Dim cs As clsSeries = ActiveGraphTab().Series(row)
        Select Case col
            Case enumCol.TblNm
                'Initialize Row
                Await cs.ReplaceTable(OpenTables(lstFiles.Items.IndexOf(v)))
                Dim sta As New List(Of String)
                sta.AddRange(cs.StationList.Split({";"}, StringSplitOptions.None))
                ' Scatter series keep a second station and parameter pair for X, so their X
                ' dropdowns are also refilled from the new table.
                If GraphType = enumGraphType.Scatter Then
                    With CType(cs, clsSeriesScatter)
                        dgvSeries.SetCellFormatList(enumCol.StaIX, row, .StationList, "", False)
                        dgSeries(enumCol.StaIX, row).Value = .StationIDX
                        dgvSeries.SetCellFormatList(enumCol.PCodX, row, .PCodeListX, "", False)
                        dgSeries(enumCol.PCodX, row).Value = .PCodeX
                    End With
                End If
                ' Each dropdown gets the semicolon-separated list held by the series, and the cell
                ' is set to the series' current choice, so the row shows whatever ReplaceTable
                ' selected.
                dgvSeries.SetCellFormatList(enumCol.StaID, row, cs.StationList, "", False)
                dgSeries(enumCol.StaID, row).Value = cs.StationID
                dgvSeries.SetCellFormatList(enumCol.PCode, row, cs.PCodeList, "", False)
                dgSeries(enumCol.PCode, row).Value = cs.PCode
                dgvSeries.SetCellFormatList(enumCol.Dates, row, cs.DateList, "", False)
                dgSeries(enumCol.Dates, row).Value = cs.DateTime
                ' The time window and aggregation cells show the enum member name, which the TmWin
                ' and TmAgg cases parse back.
                dgSeries(enumCol.TmWin, row).Value = System.Enum.GetName(GetType(enumTimeWindow), cs.TimeWindow)
                dgSeries(enumCol.TmAgg, row).Value = System.Enum.GetName(GetType(enumAggregationPeriod), cs.AggregationPeriod)
                With ActiveGraphTab()
                    .ResetAxes()
                    .Zed.AxisChange()
                    .Zed.Refresh()
                    ' When this is the tab's only series, the view zooms to the full extent of the
                    ' new data.
                    If .Series.Count = 1 Then ActiveGraphTab().ZoomExtents(Nothing, Nothing)
                End With
            Case enumCol.Visbl
                'Visible column
                cs.Visible = v
            Case enumCol.XAxis
                'X_AXIS column
                cs.XAxis = XAxisList.IndexOf(v)
            Case enumCol.YAxis
                'Y_AXIS column
                cs.YAxis = YAxisList.IndexOf(v)
            Case enumCol.YIndx
                'Y_INDEX column
                cs.YAxisIndex = IndexList.IndexOf(v)
            Case enumCol.LColr
                'Line Color clmn
                cs.LineColor = System.Drawing.Color.FromName(v)
            Case enumCol.LStyl
                'Line Style clmn
                cs.LineType = StyleList.IndexOf(v) - 1
            Case enumCol.LWdth
                'Line Width clmn
                cs.LineWidth = v
            Case enumCol.SType
                'Symbol Type column
                cs.SymbolType = SymbolList.IndexOf(v) - 1

                ' Writes back the list text for the stored type, using the same offset of one.
                dgSeries.CurrentCell.Value = SymbolList(cs.SymbolType + 1)

                ' SType is not among the columns that reload data in the second pass, so the
                ' box-whisker types reload data here.
                Select Case cs.SymbolType
                    Case clsSeries.enumSymbolType.Box_Whisker,
                         clsSeries.enumSymbolType.BW_Outliers
                        Await cs.GetData(ct)
                End Select
            Case enumCol.SSize
                ' TestNull supplies 0 as the fallback for the symbol size.
                cs.SymbolSize = TestNull(v, 0)
            Case enumCol.SFill
                cs.SymbolFill = v
            Case enumCol.Label
                cs.Label = v
            Case enumCol.StaIX
                With CType(cs, clsSeriesScatter)
                    .StationIDX = v
                    ' A new X station changes which X parameters exist. If the current PCodeX is
                    ' not in the new list, the first entry is taken; for example, with the list
                    ' "A;B" and current "C", PCodeX becomes "A".
                    .PCodeListX = .GetPCodeList(.StationIDX)
                    dgvSeries.SetCellFormatList(enumCol.PCodX, row, .PCodeListX, "", False)
                    Dim lstPCodeX As New List(Of String)
                    lstPCodeX.AddRange(.PCodeListX.Split({";"}, StringSplitOptions.None))
                    If Not lstPCodeX.Contains(.PCodeX) Then
                        .PCodeX = lstPCodeX(0)
                        dgSeries(enumCol.PCodX, row).Value = .PCodeX
                    End If
                End With
            Case enumCol.PCodX
                CType(cs, clsSeriesScatter).PCodeX = v
            Case enumCol.StaID
                cs.StationID = v
                ' Same pattern as the X station: rebuild the parameter list and fall back to its
                ' first entry when the current code is missing.
                cs.PCodeList = cs.GetPCodeList(cs.StationID)
                dgvSeries.SetCellFormatList(enumCol.PCode, row, cs.PCodeList, "", False)
                Dim lstPCode As New List(Of String)
                lstPCode.AddRange(cs.PCodeList.Split({";"}, StringSplitOptions.None))
                If Not lstPCode.Contains(cs.PCode) Then
                    cs.PCode = lstPCode(0)
                    dgSeries(enumCol.PCode, row).Value = cs.PCode
                End If
                ' Depth graphs choose dates per station and parameter, so the date list is rebuilt
                ' only after the parameter has been resolved.
                If ActiveGraphTab().GraphType = enumGraphType.Depth Then
                    cs.DateList = cs.GetDateList(cs.StationID, cs.PCode)
                    dgvSeries.SetCellFormatList(enumCol.Dates, row, cs.DateList, "", False)
                    Dim lstDates As New List(Of String)
                    lstDates.AddRange(cs.DateList.Split({";"}, StringSplitOptions.None))
                    If Not lstDates.Contains(cs.DateTime) Then
                        cs.DateTime = lstDates(0)
                        dgSeries(enumCol.Dates, row).Value = cs.DateTime
                    End If
                End If
            Case enumCol.PCode
                cs.PCode = v
                ' A parameter change rebuilds the date list only while the date column is shown.
                If dgSeries.Columns(enumCol.Dates).Visible Then
                    cs.DateList = cs.GetDateList(cs.StationID, cs.PCode)
                    dgvSeries.SetCellFormatList(enumCol.Dates, row, cs.DateList, "", False)
                    Dim lstDates As New List(Of String)
                    lstDates.AddRange(cs.DateList.Split({";"}, StringSplitOptions.None))
                    If Not lstDates.Contains(cs.DateTime) Then
                        cs.DateTime = lstDates(0)
                        dgSeries(enumCol.Dates, row).Value = cs.DateTime
                    End If
                End If
            Case enumCol.Dates
                cs.DateTime = v
            Case enumCol.TmWin
                ' Except for All, None and BMD, the text is turned into an enum member name by
                ' adding a leading underscore and replacing spaces with underscores, so "a b"
                ' becomes "_a_b". Enum.Parse throws if no member matches.
                If v <> "All" And v <> "None" And v <> "BMD" Then v = "_" & CStr(v).Replace(" ", "_")
                cs.TimeWindow = System.Enum.Parse(GetType(enumTimeWindow), v)
            Case enumCol.TmAgg
                cs.AggregationPeriod = System.Enum.Parse(GetType(enumAggregationPeriod), v)
                Await cs.GetData(ct)
        End Select 'End of show Case statements

        Select Case col
            ' These columns change which data the series selects, so the data must be reloaded.
            Case enumCol.StaIX, enumCol.PCodX, enumCol.StaID, enumCol.PCode, enumCol.Dates, enumCol.TmWin, enumCol.TmAgg
                ' Calculated series leave here, which skips the reload, the relabel and the final
                ' AxisChange and Refresh.
                If cs.IsCalc Then Exit Sub

                Await cs.GetData(ct)

                ' The default label is regenerated from the new selection and copied into the
                ' Label cell.
                cs.GetDefaultLabel()
                ActiveGraphTab().SetGraphTitle()
                ActiveGraphTab().ResetAxes()
                dgSeries(enumCol.Label, row).Value = cs.Label

                Select Case GraphType
                    Case enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width
                        ' For profile, depth and width graphs, only a lone series drives the tab's
                        ' date/time, animation settings and scales. With more series, edits leave
                        ' those settings unchanged.
                        If ActiveGraphTab().Series.Count = 1 Then
                            Await ActiveGraphTab().SetSeriesDateTime(cs.DateTime, cs.TimeWindow, ct)
                            ' If cancelled after the date is set, the animation settings are not
                            ' updated and no redraw happens.
                            If ct.IsCancellationRequested Then Exit Sub
                            ActiveGraphTab().AnimationInfo.TimeWindow = cs.TimeWindow
                            ActiveGraphTab().AnimationInfo.DateTime = cs.DateTime
                            Await ActiveGraphTab().ResetProfileScales()
                            GraphForm.ResetAnimationLimits()
                        End If
                    Case enumGraphType.Scatter
                        If ActiveGraphTab().Series.Count = 1 Then
                            ActiveGraphTab().AnimationInfo.TimeWindow = cs.TimeWindow
                        End If
                    Case enumGraphType.TimeSeries
                        If ActiveGraphTab().Series.Count = 1 Then
                            ActiveGraphTab().AnimationInfo.AggregationPeriod = cs.AggregationPeriod
                        End If
                End Select
            ' Changing axis assignment needs no reload, only an axis reset; profile graphs also
            ' rescale.
            Case enumCol.XAxis, enumCol.YAxis, enumCol.YIndx
                ActiveGraphTab().ResetAxes()
                If GraphType = enumGraphType.Profile Then Await ActiveGraphTab().ResetProfileScales()
        End Select

        Select Case col
            ' Edits that can change the plotted data or which axis it uses need AxisChange to
            ' recompute scales. Style-only edits just refresh.
            Case enumCol.StaIX, enumCol.PCodX, enumCol.StaID, enumCol.PCode,
                     enumCol.Dates, enumCol.TmWin, enumCol.TmAgg, enumCol.Visbl,
                     enumCol.XAxis, enumCol.YAxis, enumCol.YIndx
                ActiveGraphTab().Zed.AxisChange()
        End Select
        ' Every path that reaches this line redraws, including the cases that skip AxisChange.
        ActiveGraphTab().Zed.Refresh()

    End Sub

    ''' <summary>
    ''' Refills the parameter code list on every text change.
    ''' </summary>
    Private Async Sub txtPCodes_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPCodes.TextChanged
        Await FillPCodeList()
    End Sub

#End Region '/FillGrid

    ''' <summary>
    ''' Member names are written to the aggregation cell and parsed back from it, so renaming a
    ''' member changes what the grid shows.
    ''' </summary>
    Private Enum enumAggregationPeriod
        None
        Minute
        Hour
        Day
        Week
        Month
        Year
    End Enum
    ''' <summary>
    ''' Ordinals are cast from and used as grid column indexes, so the member order must follow the
    ''' column order. MCrit has no case in SaveGrid, so edits in that column store nothing.
    ''' </summary>
    Private Enum enumCol
        StaIX ' = 0
        PCodX ' = 1
        StaID ' = 2
        PCode ' = 3
        MCrit ' = 4
        Dates ' = 5
        TmWin ' = 6
        TmAgg ' = 7
        TblNm ' = 8
        Visbl ' = 9
        XAxis ' = 10
        YAxis ' = 11
        YIndx ' = 12
        LColr ' = 13
        LStyl ' = 14
        LWdth ' = 15
        SType ' = 16
        SSize ' = 17
        SFill ' = 18
        Label ' = 19
    End Enum
    Private Enum enumAvgMinMax
        Avg
        Min
        Max
    End Enum
End Class
