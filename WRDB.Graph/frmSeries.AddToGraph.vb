' Adds data series from the selected open table to the active graph tab, then refreshes the graph
' and the series grid. Profile graphs take the branch in cboBranch and add one series per selected
' parameter code, or a single series for all of them. Other graph types add one series per station
' and parameter code pair, or a single series built from semicolon-joined station and code lists
' when CombineData is set. After each successful add, the newest series (the last entry of
' g.Series) is added to the grid. The graph and grid are hidden while series are added and shown
' again when it finishes.
Imports ExplorerTree
Imports Microsoft.WindowsAPICodePack.Shell
Imports WRDB.Controls
Imports WRDB.Data
Imports ZedGraph

Partial Public Class frmSeries

    ''' <summary>
    ''' Returns False if no table is selected, if the graph ends up with no series, or if the form
    ''' starts closing during a loop. Returns True after the axes, title and grid have been
    ''' refreshed. Progress goes to prog, and ct is checked between items.
    ''' </summary>
    Private Async Function AddSeriesToGraph(ByVal IsLeftAxis As Boolean, ByVal AutoYAxisIndex As Boolean, ByVal CombineData As Boolean, ByVal prog As IProgress(Of clsProgress), ByVal ct As Threading.CancellationToken) As Task(Of Boolean)

        Using cts As New CancellationTokenSourceEx(Cancellation)
            If lstFiles.SelectedIndex = -1 Then Return False
            Dim g As clsGraphTab = ActiveGraphTab()
            ' Hidden while series are added; shown again on the empty-graph return and at the end.
            g.Zed.Visible = False
            tblSeries.Visible = False
            Dim tbl As clsTable = OpenTables(lstFiles.SelectedIndex)
            Dim dStart As Date = Nothing

            Dim pname As String = ""
            ' This must run before timeWindow is read below, so that the BMD window applies to
            ' every series added in this call.
            If g.CanUseBMDWindow(tbl) Then
                g.AnimationInfo.TimeWindow = enumTimeWindow.BMD
            End If

            Dim sbMeasID As New Text.StringBuilder
            Dim sbDesc As New Text.StringBuilder

            Dim timeWindow As enumTimeWindow = g.AnimationInfo.TimeWindow
            Dim aggregationPeriod As enumAggregationPeriod = CType(g.AnimationInfo.AggregationPeriod, enumAggregationPeriod)

            If g.GraphType = enumGraphType.Profile Then

                'get min date
                sbDesc.Append(String.Join(";", Await tbl.GetPCodeList("", cts.Token)))

                Dim tbls As clsTable = tbl
                ' pname becomes the semicolon-separated date list for the branch's stations, with
                ' null dates written as <NULL>. Its first entry becomes the start date; for a list
                ' "D1;D2", dStart is D1.
                pname = (Await tbls.GetDateList((Await tbls.GetStationList(cboBranch.Text)).ToArray, "")).ToCSV(";", "<NULL>")
                tbls = Nothing

                If pname <> "" Then
                    dStart = CDate(pname.Split(";")(0))
                End If

                If CombineData Then
                    Dim pcodes As New Text.StringBuilder
                    For Each item In lstPCodes.SelectedItems
                        If pcodes.Length > 0 Then pcodes.Append(";")
                        ' Keeps only the first piece of each list item before DashSeparator.
                        pcodes.Append(item.splitstring(DashSeparator, True, True)(0))
                    Next

                    'Add a series from each pcode 
                    If Await g.AddSeries(tbl, cboBranch.Text, pcodes.ToString, dStart, timeWindow, aggregationPeriod, "", sbDesc.ToString, pname, IIf(IsLeftAxis = True, clsSeries.enumYAxis.Left, clsSeries.enumYAxis.Right), clsSeries.enumYAxisIndex.Axis_1, AutoYAxisIndex, MoreCriteria.Clone, "", "", False, Nothing) Then AddSeriesToGrid(g.Series(ActiveGraphTab().Series.Count - 1))

                Else

                    'Add a series from each pcode 
                    For i As Integer = 0 To lstPCodes.SelectedItems.Count - 1

                        Dim pc As String = lstPCodes.SelectedItems(i).ToString.SplitString(DashSeparator, True, False)(0)

                        ' Progress runs from 0 to count minus 1, so the last series reports the
                        ' maximum value.
                        prog.Report(New clsProgress("Adding series", i, lstPCodes.SelectedItems.Count - 1, False))
                        ct.ThrowIfCancellationRequested()

                        ' On success, the newest series is read as the last element of g.Series
                        ' and added to the grid.
                        If Await g.AddSeries(tbl, cboBranch.Text, pc, dStart, timeWindow, aggregationPeriod, "", sbDesc.ToString, pname, IIf(IsLeftAxis = True, clsSeries.enumYAxis.Left, clsSeries.enumYAxis.Right), clsSeries.enumYAxisIndex.Axis_1, AutoYAxisIndex, MoreCriteria.Clone, "", "", False, Nothing) Then AddSeriesToGrid(g.Series(ActiveGraphTab().Series.Count - 1))
                        ' A closing form ends the loop at once, without the display restore done
                        ' at the end.
                        If IsClosing Then Return False
                    Next
                End If

            Else

                Dim iProg As Integer = 0
                ' Denominator for the progress bar; iProg only advances when a series is actually
                ' added.
                Dim iTotalCount As Integer = lstStations.SelectedItems.Count * lstPCodes.SelectedItems.Count

                ' The table's full station list, joined with semicolons, is passed as the
                ' measurement ID argument for every separate series below.
                sbMeasID.Append(String.Join(";", Await tbl.GetStationList("")))

                If CombineData Then

                    'combine the stations
                    Dim stations As New Text.StringBuilder
                    For Each item In lstStations.SelectedItems
                        If stations.Length > 0 Then stations.Append(";")
                        stations.Append(CStr(item).SplitString(modWRDBGraph.DashSeparator, True, True)(0))
                        ct.ThrowIfCancellationRequested()
                    Next

                    'combine the pcodes
                    Dim pcodes As New Text.StringBuilder
                    For Each item In lstPCodes.SelectedItems
                        If pcodes.Length > 0 Then pcodes.Append(";")
                        pcodes.Append(CStr(item).SplitString(modWRDBGraph.DashSeparator, True, True)(0))
                        ct.ThrowIfCancellationRequested()
                    Next

                    prog.Report(New clsProgress("Adding combined series...", False))
                    ct.ThrowIfCancellationRequested()

                    ' This is the only AddSeries call here that receives ct, so only a combined
                    ' add can be cancelled from inside AddSeries.
                    If Await g.AddSeries(tbl, stations.ToString, pcodes.ToString, dStart, timeWindow, aggregationPeriod, "", sbDesc.ToString, pname, IIf(IsLeftAxis = True, clsSeries.enumYAxis.Left, clsSeries.enumYAxis.Right), clsSeries.enumYAxisIndex.Axis_1, AutoYAxisIndex, MoreCriteria.Clone, "", "", False, ct) Then
                        AddSeriesToGrid(g.Series(ActiveGraphTab().Series.Count - 1))
                    End If

                    'Else not combined data - add a line for each station
                Else
                    For iStation As Integer = 0 To lstStations.SelectedItems.Count - 1

                        ' Station code is the part before DashSeparator, taken once per station
                        ' for all its parameter codes.
                        Dim s As String = lstStations.SelectedItems(iStation).ToString.SplitString(modWRDBGraph.DashSeparator, True, False)(0)

                        For iPc As Integer = 0 To lstPCodes.SelectedItems.Count - 1

                            prog.Report(New clsProgress("Adding series", iProg, iTotalCount, False))

                            Dim p As String = lstPCodes.SelectedItems(iPc).ToString.SplitString(modWRDBGraph.DashSeparator, True, False)(0)

                            'get date limit
                            sbDesc.Clear()
                            ' The description is rebuilt for each pair from the parameter codes
                            ' available at the current station.
                            sbDesc.Append(String.Join(";", Await tbl.GetPCodeList(s, cts.Token)))

                            ' For other graph types pname is not refreshed, so pname and dStart
                            ' keep their earlier values. Depth and width profiles start at the series' first date.
                            If g.GraphType = enumGraphType.Timeseries Or g.GraphType = enumGraphType.BoxPlot Or g.GraphType = enumGraphType.Distribution Or g.GraphType = enumGraphType.Weighted_Means Or g.GraphType = enumGraphType.Depth Or g.GraphType = enumGraphType.Width Then
                                pname = (Await tbl.GetDateList(s, p)).ToCSV(";", "<NULL>")
                            End If

                            If pname <> "" Then
                                dStart = CDate(pname.Split(";")(0))
                            End If

                            ' With six identical calls, the series differ only in the station,
                            ' parameter code, dates and descriptions given here.
                            If Await g.AddSeries(tbl, s, p, dStart, timeWindow, aggregationPeriod, sbMeasID.ToString, sbDesc.ToString, pname, IIf(IsLeftAxis = True, clsSeries.enumYAxis.Left, clsSeries.enumYAxis.Right), clsSeries.enumYAxisIndex.Axis_1, AutoYAxisIndex, MoreCriteria.Clone, "", "", False, Nothing) Then
                                AddSeriesToGrid(g.Series(ActiveGraphTab().Series.Count - 1))
                                iProg += 1
                            End If

                            If IsClosing Then Return False
                        Next
                    Next
                End If
            End If

            'Adjust the y-axis
            If g.Series.Count = 0 Then
                lblRefreshing.Visible = False
                g.Zed.Visible = True
                tblSeries.Visible = True
                Return False
            End If

            ' Axis scaling below looks only at the most recently added series.
            Dim NewSeries As clsSeries = g.Series(g.Series.Count - 1)
            Dim bFound As Boolean = False

            'Find a series of the other type
            For i = 0 To g.Series.Count - 2
                ' Searches the earlier series for one on the same axis side and index. A match can
                ' only be found when IsLeftAxis is True, so a series added to the right axis
                ' always turns on autoscaling there.
                If g.Series(i).YAxis = NewSeries.YAxis And IsLeftAxis = True And g.Series(i).YAxisIndex = NewSeries.YAxisIndex Then
                    bFound = True
                    Exit For
                End If
            Next

            ' With no earlier series sharing the axis, both scale limits are set to automatic so
            ' the new data sets the range.
            If bFound = False Then
                If NewSeries.YAxis = clsSeries.enumYAxis.Left Then
                    'Left
                    With g.Zed.GraphPane.YAxisList(NewSeries.YAxisIndex).Scale
                        .MinAuto = True
                        .MaxAuto = True
                    End With
                Else
                    'right
                    With g.Zed.GraphPane.Y2AxisList(NewSeries.YAxisIndex).Scale
                        .MinAuto = True
                        .MaxAuto = True
                    End With
                End If
            End If

            g.SetGraphTitle()

            ' ZedGraph recomputes the axis ranges in AxisChange before Refresh redraws the
            ' control.
            g.Zed.AxisChange()
            g.Zed.Refresh()

            'zoom to fit
            If g.Series.Count = 1 Then ActiveGraphTab().ZoomExtents(Nothing, Nothing)

            If dgSeries.RowCount > 0 Then
                ' Selects column 2 of the last row, the series just added, and scrolls the grid
                ' back to its left edge.
                dgSeries.CurrentCell = dgSeries(2, dgSeries.RowCount - 1)
                dgSeries.HorizontalScrollingOffset = 0
            End If

            g = Nothing
            lblRefreshing.Visible = False
            ActiveGraphTab.Zed.Visible = True
            tblSeries.Visible = True
            EnableSeriesButtons()
            Cursor = Cursors.Default

            prog.Report(New clsProgress)

            Return True
        End Using
    End Function

    ''' <summary>
    ''' Both add buttons share this handler; the sender decides whether the left or right axis is
    ''' used.
    ''' </summary>
    Private Async Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAddLeft.Click, btnAddRight.Click

        ' Commits any pending edits in the criteria control before series are added.
        If chkMoreCriteria.Enabled Then
            ctlMoreCriteria.ApplyChanges()
        End If

        Using cst = New CancellationTokenSourceEx(Cancellation)
            ' Passes whether the left button was clicked and whether more than one parameter code
            ' is selected; the token source is disposed once the add has finished.
            Await AddSeries(sender Is btnAddLeft, lstPCodes.SelectedIndices.Count > 1, False, GraphForm.prog, cst.Token)
        End Using

    End Sub

End Class
