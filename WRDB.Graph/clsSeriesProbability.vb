''' <summary>
''' Plots each result against a plotting-position probability on a ZedGraph chart, drawn as circles
''' with no connecting line. GetData loads results, either filtered by the extra criteria or as both
''' simulated and measured sets for a calibration table. It passes each set to AddPoints, which
''' sorts the values, assigns probabilities and returns min, max and mean for the statistics text.
''' The ProbOption setter retitles and may reverse the X axis and raises _NeedsReload, which GetData
''' clears after a load. Calibration tables get a second measured curve in the pane, paired legend
''' labels, and no symbols on the simulated curve.
''' </summary>
Friend Class clsSeriesProbability
    Inherits clsSeries

    ''' <summary>
    ''' Backing field for ProbOption; AddPoints reads it to choose whether to flip probabilities, so
    ''' set it through the property to keep the axis title and direction in step.
    ''' </summary>
    Private _ProbOptions As enumProbOption

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)

        MyBase.New(Zed, enumGraphType.Probability)
        MyBase.LineType = clsSeries.enumLineType.None
        MyBase.SymbolType = enumSymbolType.Circle

        'Need to set Prob Options last, as it triggers NeedsReload=True, and nothing has been set that should
        'trigger that.
        ProbOption = enumProbOption.LessThan_Incr

    End Sub

    ''' <summary>
    ''' Calibration labels carry a simulated or measured suffix; the getter strips the simulated one
    ''' so callers see only the shared text.
    ''' </summary>
    Public Overloads Overrides Property Label() As String
        Get
            If Not Me.Table Is Nothing Then
                If Me.Table.TableType = clsTable.enumTableType.Calibration Then
                    Return MyBase.Label.Replace(Me.Table.Calibration.LegendSuffixSimulated, "").Trim
                End If
            End If
            Return MyBase.Label
        End Get
        Set(ByVal Value As String)
            If Not Me.Table Is Nothing Then
                If Me.Table.TableType = clsTable.enumTableType.Calibration Then
                    ' A non-empty value gets a space before the suffix, so "Run A" with suffix S
                    ' reads "Run A S", while an empty value leaves the suffix alone.
                    ZedCurve.Label.Text = IIf(Value = "", "", Value & " ") & Me.Table.Calibration.LegendSuffixSimulated
                    Me.ZedCurveMeas.Label.Text = IIf(Value = "", "", Value & " ") & Me.Table.Calibration.LegendSuffixMeasured
                    ' Leaving here keeps the base setter from overwriting the two suffixed labels
                    ' just written.
                    Exit Property
                End If
            End If
            MyBase.Label = Value
        End Set
    End Property

    ''' <summary>
    ''' Points already on the curves were computed under the old option, so the setter marks the
    ''' series for reload rather than changing them in place.
    ''' </summary>
    <System.ComponentModel.DisplayName("2a. Probability Option"),
    System.ComponentModel.Category("(Data)"),
    System.ComponentModel.Description("Controls how probabilities are plotted on the X Axis")> Public Property ProbOption() As enumProbOption
        Get
            Return _ProbOptions
        End Get
        Set(ByVal Value As enumProbOption)
            _ProbOptions = Value

            Dim strV As String = "Greater"
            If _ProbOptions = enumProbOption.LessThan_Decr Or _ProbOptions = enumProbOption.LessThan_Incr Then strV = "Less"
            _Zed.GraphPane.XAxis.Title.Text = String.Format("Probability Percent {0} Than", strV)

            _Zed.GraphPane.XAxis.Scale.IsReverse = False
            ' Both decreasing options draw the axis from high to low probability; the increasing
            ' ones keep the normal direction.
            If _ProbOptions = enumProbOption.LessThan_Decr Or _ProbOptions = enumProbOption.GreaterThan_Decr Then _Zed.GraphPane.XAxis.Scale.IsReverse = True
            _NeedsReload = True
        End Set
    End Property

    Public Overrides Property SymbolType As enumSymbolType
        Get
            Return MyBase.SymbolType
        End Get
        Set
            ' The base setter runs first, so hiding the simulated symbols afterwards overrides it;
            ' the measured curve keeps its symbols.
            MyBase.SymbolType = Value

            'If Calibration, don't show symbols for the simulated data, only measured
            If Me.Table IsNot Nothing AndAlso Me.Table.TableType = clsTable.enumTableType.Calibration Then
                Me.ZedCurve.Symbol.IsVisible = False
            End If

        End Set
    End Property

    Public Overloads Overrides Property Table As clsTable
        Get
            Return MyBase.Table
        End Get
        Set(value As clsTable)
            MyBase.Table = value
            'Need to add the measured curve in position 1 just to be sure 
            If Not Me.Table Is Nothing Then
                If Me.Table.TableType = clsTable.enumTableType.Calibration Then
                    ' Insert at index 1 needs the pane's curve list to already hold at least one
                    ' curve.
                    Me._Zed.GraphPane.CurveList.Insert(1, Me.ZedCurveMeas)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Fills one curve from a table whose second column holds the results, and passes back min, max
    ''' and mean through the ByRef arguments.
    ''' </summary>
    Private Sub AddPoints(ByVal dt As System.Data.DataTable, ByVal zc As ZedGraph.LineItem, ByRef min As Double, ByRef max As Double, ByRef avg As Double)

        zc.Clear()
        ' Sorting by the "Result" column ascending lets the loop walk the default view in rank
        ' order; PairedCal builds a column of that name so it can use this routine too.
        dt.DefaultView.Sort = "Result"

        Dim sum As Double = 0
        min = Single.MaxValue : max = Single.MinValue
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim res As Double = dt.DefaultView(i).Item(1)
            sum = sum + res
            min = Math.Min(min, res)
            max = Math.Max(max, res)
            ' Rank i+1 of n gives (i+1)/(n+1), so three values plot at 0.25, 0.5 and 0.75, never
            ' reaching 0 or 1; the greater-than options turn these into 0.75, 0.5 and 0.25.
            Dim prob As Double = (i + 1) / (dt.Rows.Count + 1)
            'flip prob for "greater than" 
            If Me._ProbOptions = enumProbOption.GreaterThan_Decr _
                Or Me._ProbOptions = enumProbOption.GreaterThan_Incr Then prob = 1 - prob
            zc.AddPoint(prob, res)
        Next
        ' An empty table gives zero statistics and skips the average, which would divide by zero.
        If zc.NPts = 0 Then min = 0 : max = 0 : avg = 0 : Exit Sub
        avg = sum / zc.NPts

    End Sub

    ''' <summary>
    ''' A calibration series with a manual prefix uses that prefix; every other case builds "PCode
    ''' at Station Plotting Probs". The Label setter then appends any calibration suffixes.
    ''' </summary>
    Friend Overrides Sub GetDefaultLabel()

        If Me.Table.TableType = clsTable.enumTableType.Calibration AndAlso Not Me.Table.Calibration.AutoSeriesPrefix Then
            Me.Label = Me.Table.Calibration.SeriesPrefix
        Else
            Me.Label = String.Format("{0} at {1} Plotting Probs", Me._PCode, Me._StationID)
        End If
        Me.AutoLabel = True
    End Sub

    Friend Overrides Async Function GetData(ct As System.Threading.CancellationToken) As Task(Of Boolean)

        ' Calculated or suspended series return False without loading and leave _NeedsReload as it
        ' was.
        If Me.IsCalc OrElse Me.SuspendGetData Then Return False

        Await MyBase.GetData(ct)

        ' Without both a station and a parameter code nothing is plotted, yet the method still
        ' clears the reload flag and returns True.
        If MyBase._StationID <> "" And MyBase._PCode <> "" Then

            Dim min, max, avg As Double

            If Not Me.Table.TableType = clsTable.enumTableType.Calibration Then
                Dim dt As System.Data.DataTable = Nothing

                Dim Crit2 As clsMoreCriteria = Me.MoreCriteria
                ' Extra criteria apply only when set and not described as "None"; otherwise fixed
                ' dates, full depth and width ranges and no code lists are passed.
                If Not Me.MoreCriteria Is Nothing AndAlso Me.MoreCriteria.ToString <> "None" Then
                    dt = Await Me.Table.GetResultsAsync(Me._StationID, Me._PCode, Crit2.MinDate, Crit2.MaxDate, Crit2.MinDepth, Crit2.MaxDepth, Crit2.MinWidth, Crit2.MaxWidth,
                                                        Crit2.lstCCodes, Crit2.lstLCodes, Crit2.lstSCodes, Crit2.lstQCodes, ct)
                Else
                    dt = Await Me.Table.GetResultsAsync(Me._StationID, Me._PCode, #1/1/1000#, #1/1/1000#, Double.MinValue, Double.MaxValue, Double.MinValue, Double.MaxValue,
                                                        Nothing, Nothing, Nothing, Nothing, ct)
                End If
                Crit2 = Nothing

                Me.AddPoints(dt, Me.ZedCurve, min, max, avg)

                ' The exceedance percent divides by at least one point, so 3 exceedances among 12
                ' points gives 25.0% and an empty curve gives no divide by zero.
                Me.StatsText = String.Format("Station: {0}\nPCode: {1}\nCount: {2}\nNon-Calc: {3}\nNon-Det: {4}\nExceed: {5} ({6:N1}%)\nMin Value: {7:N3}\nMax Value: {8:N3}\nMean Value: {9:N3}",
                                  Me._StationID, Me._PCode, Me.ZedCurve.NPts, Me.Table.NumNonCalc, Me.Table.NumNonDetect, Me.Table.NumExceed, Me.Table.NumExceed * 100 / Math.Max(Me.ZedCurve.NPts, 1), min, max, avg)

            Else
                Me.StatsText = String.Format("Station: {0}\nPCode: {1}", Me._StationID, Me._PCode)

                Dim MeasYr As System.Data.DataTable = Await Me.Table.Calibration.GetData(_StationID, _PCode, clsCalibration.enumDataType.Measured, ct)
                Dim SimYr As System.Data.DataTable = Await Me.Table.Calibration.GetData(_StationID, _PCode, clsCalibration.enumDataType.Simulated, ct)

                If Me.Table.Calibration.CalcMethod = clsCalibration.enumCalcMethod.PairedData Then
                    'For the boxplot & frequency & probability graphs for paired calibration data, only want to do those
                    'for the Measured date/time pairs.  So need to interpolate the simulated data at all those datetimes

                    Dim PairedCal As New System.Data.DataTable
                    PairedCal.Columns.Add("DateTime", GetType(System.DateTime))
                    PairedCal.Columns.Add("Result", GetType(Double))

                    ' Keyed by the simulated dates, kept sorted; a repeated date keeps its first
                    ' value.
                    Dim dtmMeasSorted As New System.Collections.Generic.SortedList(Of System.DateTime, Double)
                    Dim drMeas As System.Data.DataRow
                    For Each drMeas In SimYr.Rows
                        ct.ThrowIfCancellationRequested()
                        If Not dtmMeasSorted.ContainsKey(CDate(drMeas(0))) Then
                            dtmMeasSorted.Add(CDate(drMeas(0)), CDbl(drMeas(1)))
                        End If
                    Next drMeas
                    ' For each measured time, scan the sorted simulated times: an exact match
                    ' takes that value, and the first later time interpolates linearly in days
                    ' from the one before it. Example: simulated 10 on day 0 and 20 on day 4 with
                    ' a measurement on day 1 gives 10 + 10 × 1/4 = 12.5.
                    For Each drSim As System.Data.DataRow In MeasYr.Rows
                        Dim dtmSim As Date = CDate(drSim(0))
                        Dim dblInterp As Double = Double.MinValue
                        Dim dtmPrev As Date = Date.MaxValue
                        For Each dtm As Date In dtmMeasSorted.Keys
                            ct.ThrowIfCancellationRequested()
                            If dtm = dtmSim Then
                                dblInterp = dtmMeasSorted.Item(dtm)
                                Exit For
                            ElseIf dtm > dtmSim Then
                                ' No earlier simulated time exists, so there is nothing to
                                ' interpolate from.
                                If dtmPrev = Date.MaxValue Then
                                    'first simulated date is after the measured date so can't interp
                                    Exit For
                                Else
                                    dblInterp = dtmMeasSorted.Item(dtmPrev) + _
                                                (dtmMeasSorted.Item(dtm) - dtmMeasSorted.Item(dtmPrev)) * dtmSim.Subtract(dtmPrev).TotalDays / dtm.Subtract(dtmPrev).TotalDays
                                    Exit For
                                End If
                            Else
                                dtmPrev = dtm
                            End If
                        Next dtm
                        ' Double.MinValue marks a measured time with no simulated match, including
                        ' one after the last simulated time; such times are left out of the paired
                        ' set.
                        If dblInterp <> Double.MinValue Then
                            PairedCal.Rows.Add(New Object() {dtmSim, dblInterp})
                        End If
                    Next drSim
                    Me.AddPoints(PairedCal, Me.ZedCurve, min, max, avg)

                Else
                    ' Unpaired calibration plots every simulated value.
                    Me.AddPoints(SimYr, Me.ZedCurve, min, max, avg)

                End If

                Dim tblSimulated As clsTable = Me.Table.Calibration.tblSimulated
                ' The point count comes from the curve, while the other counts come from the
                ' simulated table.
                Me.StatsText = Me.StatsText & String.Format("\n*{0} Values*\nCount: {1}\nNon-Calc: {2}\nNon-Det: {3}\nExceed: {4} ({5:N1}%)\nMin Value: {6:N3}\nMax Value: {7:N3}\nMean Value: {8:N3}",
                                  Me.Table.Calibration.LegendSuffixSimulated, Me.ZedCurve.NPts, tblSimulated.NumNonCalc, tblSimulated.NumNonDetect,
                                      tblSimulated.NumExceed, tblSimulated.NumExceed * 100 / Math.Max(Me.ZedCurve.NPts, 1), min, max, avg)
                tblSimulated = Nothing

                ' min, max and avg are reused here, so the simulated text must be built before
                ' this call overwrites them.
                Me.AddPoints(MeasYr, Me.ZedCurveMeas, min, max, avg)
                Dim tblMeasured As clsTable = Me.Table.Calibration.tblMeasured
                Me.StatsText = Me.StatsText & String.Format("\n*{0} Values*\nCount: {1}\nNon-Calc: {2}\nNon-Det: {3}\nExceed: {4} ({5:N1}%)\nMin Value: {6:N3}\nMax Value: {7:N3}\nMean Value: {8:N3}",
                                  Me.Table.Calibration.LegendSuffixMeasured, Me.ZedCurveMeas.NPts, tblMeasured.NumNonCalc, tblMeasured.NumNonDetect,
                                      tblMeasured.NumExceed, tblMeasured.NumExceed * 100 / Math.Max(Me.ZedCurveMeas.NPts, 1), min, max, avg)
                tblMeasured = Nothing

            End If

        End If

        ' Points now match the current ProbOption, so the pending reload is cleared.
        Me._NeedsReload = False
        Return True

    End Function

End Class
