''' <summary>
''' Builds a scatter series that pairs two station/PCode time series by date, using one for X values
''' and the other for Y values. Setting either station or PCode marks the series for reload. GetData
''' then fetches both tables and indexes the Y rows by date. For each X row it finds a Y value, by
''' linear interpolation for calibration tables or by the nearest date inside the time window
''' otherwise, and plots the pair. It also writes count, min, max and mean figures to StatsText.
''' Non-calculated series are kept as symbols with no connecting line.
''' </summary>
Friend Class clsSeriesScatter

    Inherits clsSeries
    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)

        MyBase.New(Zed, enumGraphType.Scatter)
        ' Defaults for a plain scatter: unconnected points drawn as circles; both go through the
        ' overridden setters below.
        Me.LineType = enumLineType.None
        Me.SymbolType = enumSymbolType.Circle
    End Sub

    Public Overrides Property LineType() As enumLineType
        Get
            ' Only calculated series report a real line type; every other series reads back as
            ' None whatever the base holds.
            If Me.IsCalc Then
                Return MyBase.LineType
            Else
                Return enumLineType.None
            End If
        End Get
        Set(value As enumLineType)
            ' For non-calculated series any assigned line type is discarded and None is stored
            ' instead.
            If Me.IsCalc Then
                MyBase.LineType = value
            Else
                MyBase.LineType = enumLineType.None
            End If
        End Set
    End Property
    Friend Property PCodeListX As String

    Private _PCodeX As String
    <System.ComponentModel.DisplayName("6a. PCode (X-Axis)")>
    <System.ComponentModel.Category("(Data)")>
    <System.ComponentModel.Description("PCode plotted on X-Axis (read-only)")>
    <System.ComponentModel.[ReadOnly](True)>
    Public Property PCodeX() As String
        Get
            Return _PCodeX
        End Get
        Set(ByVal Value As String)
            _PCodeX = Value
            ' Flags the series so the next GetData refetches; GetData clears the flag at its end.
            _NeedsReload = True
        End Set
    End Property
    ''' <summary>
    ''' The Y axis reuses the base class's single PCode field, so PCodeY and the base PCode are the
    ''' same value.
    ''' </summary>
    Friend Property PCodeY() As String
        Get
            Return _PCode
        End Get
        Set(ByVal Value As String)
            _PCode = Value
            _NeedsReload = True
        End Set
    End Property

    Private _StationIDX As String
    <System.ComponentModel.DisplayName("5a. Station ID (X-Axis)")>
    <System.ComponentModel.Category("(Data)")>
    <System.ComponentModel.Description("Station ID plotted on X-Axis (read-only)")>
    <System.ComponentModel.[ReadOnly](True)>
    Public Property StationIDX() As String
        Get
            Return _StationIDX
        End Get
        Set(ByVal Value As String)
            _StationIDX = Value
            _NeedsReload = True
        End Set
    End Property

    ''' <summary>
    ''' Like PCodeY, the Y station is stored in the base class's station field.
    ''' </summary>
    Friend Property StationIDY() As String
        Get
            Return _StationID
        End Get
        Set(ByVal Value As String)
            _StationID = Value
            _NeedsReload = True
        End Set
    End Property

    Public Overrides Property SymbolType() As enumSymbolType
        Get
            Return MyBase.SymbolType
        End Get
        Set(ByVal Value As enumSymbolType)
            ' With the line forced to None, a None symbol would leave a non-calculated series
            ' invisible, so Circle is substituted.
            If Value = enumSymbolType.None And Not Me.IsCalc Then
                MyBase.SymbolType = enumSymbolType.Circle
            Else
                MyBase.SymbolType = Value
            End If
        End Set
    End Property
    Friend Overrides Sub GetDefaultLabel()
        ' Calibration tables label by their simulated and measured legend suffixes; other tables
        ' label by station IDs.
        If Me.Table.TableType = clsTable.enumTableType.Calibration Then
            Me.Label = String.Format("{0} vs. {1}", Me.Table.Calibration.LegendSuffixSimulated, Me.Table.Calibration.LegendSuffixMeasured)
        Else
            ' When both axes come from one station, the label is just that station ID.
            If _StationID = _StationIDX Then
                Me.Label = _StationID
            Else
                Me.Label = String.Format("{0} vs {1}", _StationID, _StationIDX)
            End If
        End If
        Me.AutoLabel = True
    End Sub
    Friend Overrides Async Function GetData(ct As Threading.CancellationToken) As Task(Of Boolean)

        Dim MoreCriteria As clsMoreCriteria

        ' Returns False without touching the curve for calculated series, a missing table, or
        ' while data loading is suspended.
        If Me.IsCalc Then Return False
        If Me.Table Is Nothing Then Return False
        If Me.SuspendGetData Then Return False

        Await MyBase.GetData(ct)

        ' If any of the four station/PCode values is empty, nothing is fetched or plotted, yet the
        ' reload flag is still cleared and True is returned.
        If _StationIDX = "" Or _PCodeX = "" Or _StationID = "" Or _PCode = "" Then

        Else
            'get the data and update the plot
            Dim sngXCount As Single = 0
            ' Mins start at MaxValue and maxes at MinValue so the first plotted point replaces
            ' both.
            Dim dblMinX As Double = Double.MaxValue
            Dim dblMaxX As Double = Double.MinValue
            Dim sngYCount As Single = 0
            Dim dblMinY As Double = Double.MaxValue
            Dim dblMaxY As Double = Double.MinValue
            Dim Curve As ZedGraph.LineItem = ZedCurve
            Curve.Clear()

            Dim dtYSimulation As DataTable
            Dim dtX As DataTable
            Dim DataY As New SortedList(Of Date, Double)

            If Table.TableType = clsTable.enumTableType.Calibration Then
                ' In calibration mode Y is always the simulated series and X the measured one.
                dtYSimulation = Await Table.Calibration.GetData(_StationID, _PCode, clsCalibration.enumDataType.Simulated, ct)
                dtX = Await Table.Calibration.GetData(_StationIDX, _PCodeX, clsCalibration.enumDataType.Measured, ct)
            Else
                MoreCriteria = Me.MoreCriteria
                ' A MoreCriteria whose text is "None" counts as no extra filter, so the open date
                ' and value bounds below are passed instead.
                If Me.MoreCriteria Is Nothing OrElse Me.MoreCriteria.ToString = "None" Then
                    dtYSimulation = Await Table.GetResultsAsync(_StationID, _PCode, #1/1/1000#, #1/1/1000#, Double.MinValue, Double.MaxValue, Double.MinValue, Double.MaxValue, Nothing, Nothing, Nothing, Nothing, ct)
                    dtX = Await Table.GetResultsAsync(_StationIDX, _PCodeX, #1/1/1000#, #1/1/1000#, Double.MinValue, Double.MaxValue, Double.MinValue, Double.MaxValue, Nothing, Nothing, Nothing, Nothing, ct)
                Else
                    dtYSimulation = Await Table.GetResultsAsync(_StationID, PCode, MoreCriteria.MinDate, MoreCriteria.MaxDate, MoreCriteria.MinDepth, MoreCriteria.MaxDepth, MoreCriteria.MinWidth, MoreCriteria.MaxWidth, MoreCriteria.lstCCodes, MoreCriteria.lstLCodes, MoreCriteria.lstSCodes, MoreCriteria.lstQCodes, ct)
                    dtX = Await Table.GetResultsAsync(_StationIDX, _PCodeX, MoreCriteria.MinDate, MoreCriteria.MaxDate, MoreCriteria.MinDepth, MoreCriteria.MaxDepth, MoreCriteria.MinWidth, MoreCriteria.MaxWidth, MoreCriteria.lstCCodes, MoreCriteria.lstLCodes, MoreCriteria.lstSCodes, MoreCriteria.lstQCodes, ct)
                End If
                MoreCriteria = Nothing
            End If

            'create a concatenation of all the Y data that we can sort
            For Each drY As DataRow In dtYSimulation.Rows
                ct.ThrowIfCancellationRequested()
                ' Column 0 is the date and column 1 the value; a repeated date keeps its first
                ' value. The SortedList makes the lookups below walk Y dates in ascending order.
                If Not DataY.ContainsKey(drY.Item(0)) Then
                    DataY.Add(drY.Item(0), drY.Item(1))
                End If
            Next

            'to actually get the data, lookup the corresponding y according to the time window
            For Each drX As DataRow In dtX.Rows
                ct.ThrowIfCancellationRequested()
                Dim dtThisX As Date = drX.Item(0)
                Dim dblThisX As Double = drX.Item(1)
                ' Double.MinValue marks "no Y found"; only X rows that get a real Y become points.
                Dim dblThisY As Double = Double.MinValue
                If Table.TableType = clsTable.enumTableType.Calibration Then
                    Dim dtPrev As Date = Date.MaxValue
                    For Each thisDate As Date In DataY.Keys
                        ' Example: Y is 10 on Jan 1 and 20 on Jan 3, and X falls on Jan 2. The
                        ' code interpolates 10 + (20-10) * 1/2 = 15. An exact date match is used
                        ' directly.
                        If thisDate = dtThisX Then
                            dblThisY = DataY.Item(thisDate)
                            Exit For
                        ElseIf thisDate > dtThisX Then
                            ' An X earlier than every Y date gets no point. An X later than every
                            ' Y date also falls through the loop unmatched.
                            If dtPrev = Date.MaxValue Then
                                'the first value in the time series is greater than the current value
                                Exit For
                            Else
                                dblThisY = DataY.Item(dtPrev) + (DataY.Item(thisDate) - DataY.Item(dtPrev)) * dtThisX.Subtract(dtPrev).TotalDays / thisDate.Subtract(dtPrev).TotalDays
                                Exit For
                            End If
                        Else
                            dtPrev = thisDate
                        End If
                    Next
                Else
                    ' The window spans TimeWindowMin minutes on each side of the X date, e.g. 30
                    ' minutes gives 09:30 to 10:30 around a 10:00 sample.
                    Dim dtMin As Date = dtThisX.AddMinutes(-Me.TimeWindowMin(Me.TimeWindow))
                    Dim dtMax As Date = dtThisX.AddMinutes(Me.TimeWindowMin(Me.TimeWindow))
                    Dim dblClosestDays As Double = Double.MaxValue
                    For Each thisDate As Date In DataY.Keys
                        If thisDate >= dtMin AndAlso thisDate <= dtMax Then
                            Dim dblDays As Double = Math.Abs(dtThisX.Subtract(thisDate).TotalDays)
                            ' A strict comparison means that when two Y dates are equally close,
                            ' the earlier one wins.
                            If dblDays < dblClosestDays Then
                                dblClosestDays = dblDays
                                dblThisY = DataY.Item(thisDate)
                            End If
                        End If
                        If dtThisX > dtMax Then
                            Exit For
                        End If
                    Next
                End If
                If dblThisY <> Double.MinValue Then
                    Curve.AddPoint(dblThisX, dblThisY)
                    dblMinX = Math.Min(dblMinX, dblThisX)
                    dblMaxX = Math.Max(dblMaxX, dblThisX)
                    dblMinY = Math.Min(dblMinY, dblThisY)
                    dblMaxY = Math.Max(dblMaxY, dblThisY)
                    ' Running sums feed the means in StatsText. They are held as Single, so they
                    ' carry single precision.
                    sngXCount += dblThisX
                    sngYCount += dblThisY
                End If
            Next
            'show error message
            If Curve.NPts = 0 Then
                dblMinX = 0
                dblMaxX = 0
                dblMinY = 0
                dblMaxY = 0
                Controls.frmInfoMsg.ShowInfoMsg("Scatter Plot Warning", String.Format("No matching points were found for the combination of stations and PCodes you selected ({0}/{1} vs {2}/{3}) and the specified time window ({4} minutes). You may need to reselect your stations and/or PCodes or make the time window larger to allow points to be paired that are not exactly coincident in time.", _StationID, _PCode, _StationIDX, _PCodeX, Me.TimeWindowMin(Me.TimeWindow)))
            End If
            ' Math.Max(NPts, 1) keeps the mean from dividing by zero when no points matched; the
            ' means then show 0.
            Me.StatsText = String.Format("StationY: {0}\nPCodeY: {1}\nStationX: {2}\nPCodeX: {3}\nCount: {4}\nMin X Value: {5:N3}\nMax X Value: {6:N3}\nMean X Value: {7:N3}\nMin Y Value: {8:N3}\nMax Y Value: {9:N3}\nMean Y Value: {10:N3}", _StationID, _PCode, _StationIDX, _PCodeX, Curve.NPts, dblMinX, dblMaxX, sngXCount / Math.Max(Curve.NPts, 1), dblMinY, dblMaxY, sngYCount / Math.Max(Curve.NPts, 1))

            Curve = Nothing
        End If

        ' Reached on both the plotted and the skipped path, so a series with empty selections is
        ' not refetched until a setter marks it again.
        _NeedsReload = False

        Return True
    End Function
End Class
