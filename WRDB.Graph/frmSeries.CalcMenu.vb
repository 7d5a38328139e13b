' Creates a new calculated series from the series selected in the grid, or rewrites the points of
' an existing calculated series, all through one menu handler. The handler reads the graph tab
' that is active in modGraph and the current grid row. It checks the chosen menu item against
' whether that series is already calculated, then builds a line that copies the source curve's
' visibility and axis settings. Each menu branch gathers its parameters through a dialog or input
' box and hands the source curve, the new line and a description string to a Compute routine. The
' line is then added to the tab, the axes are recomputed and the grid is rebuilt from the tab's
' series list.
Imports System.Data.SqlTypes
Imports System.Runtime.CompilerServices
Imports ExplorerTree
Imports ZedGraph
Imports WRDB.Controls
Imports WRDB.Generic
Imports WRDB.Data
Imports WRDB.Graph.modGraph
Imports System.IO.Path
Imports System.Linq


Partial Public Class frmSeries
  Inherits Form

#Region "Data and Time Series Calculations"

  ''' <summary>
  ''' One handler serves every calculation menu item, and the branch is chosen by comparing sender
  ''' with each item. It is Async only because the criteria-limit branch awaits the loading of
  ''' criteria. A branch that ends in Exit Sub adds nothing to the graph.
  ''' </summary>
  Private Async Sub mnuCalc_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles mnuCalcAdd.Click, mnuCalcSubtract.Click, mnuCalcAdjust.Click, mnuCalcDuplicate.Click,
    mnuCalcConst.Click, mnuCalcEdit.Click, mnuCalcVariable.Click,
    mnuCalcPCodeLimit.Click,
    mnuCalcMovingAvg.Click, mnuCalcLoess.Click, mnuCalcSine.Click,
    mnuCalcDailyAvgMinMax.Click,
    mnuCalcScatterOneToOne.Click,
    mnuCalcScatterLinear.Click, mnuCalcScatterPower.Click, mnuCalcScatterExponential.Click,
    mnuCalcProbNormal.Click, mnuCalcProbLogNormal.Click, mnuCalcProbLogPearson.Click

    Try

      Dim MyGraphTab As clsGraphTab = modGraph.ActiveGraphTab

      Dim GraphSeries As List(Of clsSeries) = MyGraphTab.Series

      Dim MyCellAddress As Point = dgSeries.CurrentCellAddress

      ' The grid row number is used directly as an index into the tab's series list, so grid rows
      ' must stay in the same order as that list. The rebuild at the end of this method keeps them
      ' in step. With no current cell, Y is -1, the lookup throws, and the error form reports it.
      Dim ActiveSeries As clsSeries = GraphSeries(MyCellAddress.Y)

      If sender Is mnuCalcEdit Then
        If Not ActiveSeries.IsCalc Then
          WarningMsg("You cannot edit unless you select a calculated series.", "", Nothing, False, "WRDB Warning")
          Exit Sub
        End If
      Else
        ' Add and Subtract are the only operations allowed to start from a calculated series.
        ' Every other item needs raw data.
        If ActiveSeries.IsCalc And (sender IsNot mnuCalcAdd And sender IsNot mnuCalcSubtract) Then
          WarningMsg("You cannot create new calculated series from other calculated series.", "", Nothing, False, "WRDB Warning")
          Exit Sub
        End If
      End If

      ' The new line starts with the source label. Most branches append a suffix with &=, but the
      ' Add/Subtract and criteria-limit branches replace the label completely.
      Dim NewLine As New LineItem(ActiveSeries.Label, New PointPairList, Color.Fuchsia, SymbolType.None, 1)
      Dim description As String = ""
      NewLine.IsVisible = ActiveSeries.ZedCurve.IsVisible
      NewLine.IsX2Axis = ActiveSeries.ZedCurve.IsX2Axis
      NewLine.IsY2Axis = ActiveSeries.ZedCurve.IsY2Axis
      NewLine.YAxisIndex = ActiveSeries.ZedCurve.YAxisIndex

      If sender Is mnuCalcAdd Or sender Is mnuCalcSubtract Then

        ' ---- Select the second series
        Dim SecondSeries As clsSeries = Nothing
        ' The first selected cell on a row other than the current one gives an initial second
        ' series. If the dialog is accepted, its choice replaces this value.
        For i As Integer = 0 To dgSeries.SelectedCells.Count - 1
          If dgSeries.SelectedCells(i).RowIndex <> dgSeries.CurrentCellAddress.Y Then
            SecondSeries = MyGraphTab.Series(dgSeries.SelectedCells(i).RowIndex)
            Exit For
          End If
        Next
        Dim FormSelect2Series As New frmSelect2Series
        With FormSelect2Series
          .Text = $"{IIf(sender Is mnuCalcAdd, "Add", "Subtract")} Selected Series"
          .lblInfo.Text = $"A new series will be computed, comprised of two series you select above. If no data point is found in the second series at the same time/place as a point in the first, a value will be linearly interpolated in the second for comparison.\n\nFor example, if you are comparing two BMD series or two WRDB table series, you can select the series in any order, and the computed differences will be equal to the values in the first series {IIf(sender Is mnuCalcAdd, "plus", "minus")} coincident (or interpolated) values in the second series.\n\nIf you are comparing a BMD series and WRDB table series, select the WRDB table series first and then the BMD series in order to have the differences computed in a logical manner.".ToFmt.Replace(vbCr, vbCrLf)
          ' Both lists are filled in grid-row order from column 19. Because of this, a list's
          ' SelectedIndex maps straight onto the tab's series index used below.
          For Each row As DataGridViewRow In dgSeries.Rows
            Dim SourceSeries As String = CType(row.Cells(19).Value, String)
            .lstSeries1.Items.Add(SourceSeries)
            .lstSeries2.Items.Add(SourceSeries)
          Next
        End With
        If FormSelect2Series.ShowDialog(Me) = DialogResult.OK Then
          ' ActiveSeries is reassigned to the first chosen series, so the sum or difference is
          ' added in association with that series rather than the row that was current.
          ActiveSeries = modGraph.ActiveGraphTab.Series(FormSelect2Series.lstSeries1.SelectedIndex)
          SecondSeries = modGraph.ActiveGraphTab.Series(FormSelect2Series.lstSeries2.SelectedIndex)
          ComputeAdd_Subtract(sender Is mnuCalcAdd, ActiveSeries.ZedCurve, SecondSeries.ZedCurve, NewLine, description)
          NewLine.Label.Text = ActiveSeries.Label & IIf(sender Is mnuCalcAdd, " + ", " - ") & SecondSeries.Label
          FormSelect2Series.Dispose()
        Else
          FormSelect2Series.Dispose()
          Exit Sub
        End If
        FormSelect2Series = Nothing

      ElseIf sender Is mnuCalcAdjust Then
        Dim FormatString As String = ""
        Do
          ' The previous entry is passed back as the default, so a rejected entry is shown again
          ' for correction.
          FormatString = InputBox($"Enter arithmetic operator (one of +, -, *, or /) and then constant value to compute new calculated series to be associated with {ActiveSeries.Label}:", "Adjust by Constant Value", FormatString)
          FormatString = FormatString.Trim
          If FormatString.Trim = "" Then Exit Sub 'note as long as at least one character has been entered it will never be equal to ""
          ' An entry must be an operator followed by a number. For example, "*1.5" passes (length
          ' 4, '*' is in the operator set, "1.5" is numeric), while "+" fails the length test and
          ' "x2" fails the operator test.
          If FormatString.Length >= 2 AndAlso "+-*/".Contains(FormatString.Substring(0, 1)) AndAlso IsNumeric(FormatString.Substring(1)) Then Exit Do
          WarningMsg("You must enter the arithmetic operator as the first character, and then the constant value to apply.", "", Nothing, False, "WRDB Warning")
        Loop
        ComputeAdjust(FormatString, ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - Adjusted " & FormatString

      ElseIf sender Is mnuCalcDuplicate Then
        ' A duplicate is an adjustment by "+0", so the values are copied unchanged.
        ComputeAdjust("+0", ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - Duplicate "

      ElseIf sender Is mnuCalcConst Then
        Dim Answer As String = InputBox($"Enter constant value for New calculated series to be associated with {ActiveSeries.Label}:", "Calculate Constant Value")
        ' Commas become periods because Val only reads a period as the decimal point; "2,5"
        ' becomes "2.5". A cancelled box returns an empty string, which fails IsNumeric and exits.
        Answer = Answer.Replace(",", ".")
        If Not IsNumeric(Answer) Then
          Exit Sub
        Else
          ComputeConstant(Val(Answer), ActiveSeries.ZedCurve, NewLine, description)
          NewLine.Label.Text &= " - Constant=" & Val(Answer)
        End If

      ElseIf sender Is mnuCalcEdit Or sender Is mnuCalcVariable Then
        Dim myTable As New DataTable
        ' Time-series X values are stored in the curve as OLE Automation dates. They are shown as
        ' Date in the editor and converted back with ToOADate when saved.
        myTable.Columns.Add("X Values", IIf(modGraph.ActiveGraphTab.GraphType = modGraph.enumGraphType.TimeSeries, GetType(Date), GetType(Double)))
        myTable.Columns.Add("Y Values", GetType(Double))
        If sender Is mnuCalcEdit Then
          For i = 0 To ActiveSeries.ZedCurve.NPts - 1
            Dim MyPointPair As PointPair = ActiveSeries.ZedCurve.Points(i)
            Dim xValue As Object = MyPointPair.X
            If modGraph.ActiveGraphTab.GraphType = modGraph.enumGraphType.TimeSeries Then xValue = Date.FromOADate(MyPointPair.X)
            myTable.Rows.Add(xValue, MyPointPair.Y)
            MyPointPair = Nothing
          Next
        Else
          ' A variable series starts from 100 blank rows for the user to fill. The rows left empty
          ' are handled by ComputeVariable.
          For i As Integer = 0 To 99
            myTable.Rows.Add()
          Next
        End If

        Dim FormEdit As New frmTable
        FormEdit.SetDataTable(myTable)
        If FormEdit.ShowDialog(Me) = DialogResult.OK Then
          If sender Is mnuCalcEdit Then
            ' Removing point 0 NPts times empties the curve, because the loop bound is fixed when
            ' the loop starts.
            For i = 0 To ActiveSeries.ZedCurve.NPts - 1
              ActiveSeries.ZedCurve.RemovePoint(0)
            Next
            For Each dr As DataRow In myTable.Rows
              ' Rows missing either an X or a Y value are skipped rather than added as points.
              If Not IsDBNull(dr.Item(0)) AndAlso Not IsDBNull(dr.Item(1)) Then
                If modGraph.ActiveGraphTab.GraphType = modGraph.enumGraphType.TimeSeries Then
                  ActiveSeries.ZedCurve.AddPoint(CDate(dr.Item(0)).ToOADate, CDbl(dr.Item(1)))
                Else
                  ActiveSeries.ZedCurve.AddPoint(CDbl(dr.Item(0)), CDbl(dr.Item(1)))
                End If
              End If
            Next
            modGraph.ActiveGraphTab.Zed.AxisChange()
            modGraph.ActiveGraphTab.Zed.Refresh()
            FormEdit.Dispose()
            ' Editing changes the existing curve in place. It leaves early, so no new series is
            ' added and the grid is not rebuilt.
            Exit Sub
          Else
            ComputeVariable(myTable, ActiveSeries.ZedCurve, NewLine, description)
            NewLine.Label.Text &= " - Variable"
          End If
        Else
          FormEdit.Dispose()
          Exit Sub
        End If
        FormEdit.Dispose()
        FormEdit = Nothing

      ElseIf sender Is mnuCalcPCodeLimit Then
        '------------------
        'Adding new calculated series for PCode Criteria limits
        '------------------
        ' Calibration criteria limits have to be added on the calibration série axes
        '
        ' Append criteria limit lines to graph if series are from a Calibration table
        Dim MinCriteria As Double = Double.MinValue
        ' Double.MinValue and Double.MaxValue act as "no limit" markers. The check below uses them
        ' to tell whether any criteria were found.
        Dim MaxCriteria As Double = Double.MaxValue
        ' For WRDB table types, criteria are loaded for the series' own project and table. The
        ' limits are then computed from its station, PCode and dates.
        If ActiveSeries.Table.TableType = clsTable.enumTableType.WRDB4 _
          Or ActiveSeries.Table.TableType = clsTable.enumTableType.WRDB5 _
          Or ActiveSeries.Table.TableType = clsTable.enumTableType.WRDB6 Then

          ' add lines to Water Quality Table
          Dim mycriteria As clsCriteria = Await clsCriteria.CreateAsync(ActiveSeries.Table.WRDBProject, ActiveSeries.Table.TableName, "", Nothing)
          ComputeLimits(modGraph.ActiveGraphTab.GraphType, mycriteria,
                        ActiveSeries.StationID, ActiveSeries.PCode, ActiveSeries.DateTime, ActiveSeries.ZedCurve, NewLine, description)
          mycriteria.Dispose()

        ElseIf ActiveSeries.Table.TableType = clsTable.enumTableType.Calibration Then

          ' For calibration tables, criteria come from the measured table. The calibration station
          ' and PCode are first translated to their source equivalents.
          If ActiveSeries.Table.Calibration.tblMeasured.TableType = clsTable.enumTableType.Single Or
             ActiveSeries.Table.Calibration.tblMeasured.TableType = clsTable.enumTableType.Daily Or
             ActiveSeries.Table.Calibration.tblMeasured.TableType = clsTable.enumTableType.WRDB6 Then

            ' for calibration tables only, we need to add lines to both measured and estimated calibration graphs
            Dim mycriteria As clsCriteria = Await clsCriteria.CreateAsync(ActiveSeries.Table.Calibration.tblMeasured.WRDBProject, ActiveSeries.Table.Calibration.tblMeasured.TableName, "", Nothing)
            ComputeLimits(modGraph.ActiveGraphTab.GraphType, mycriteria,
                          ActiveSeries.Table.Calibration.GetSourceStationID(ActiveSeries.StationID, ActiveSeries.PCode),
                          ActiveSeries.Table.Calibration.GetSourcePCode(ActiveSeries.StationID, ActiveSeries.PCode),
                          ActiveSeries.DateTime, ActiveSeries.ZedCurve, NewLine, description)
            mycriteria.Dispose()
          End If

        Else
          ' either a scatter graph or not one of the above

          If ActiveSeries.Table.PCodeSupport.ContainsKey(ActiveSeries.PCode) Then
            MinCriteria = ActiveSeries.Table.PCodeSupport(ActiveSeries.PCode).MinCriteria
            MaxCriteria = ActiveSeries.Table.PCodeSupport(ActiveSeries.PCode).MaxCriteria
            ' This path uses the table's per-PCode minimum and maximum instead of a criteria
            ' object.
            ComputeLimits(MinCriteria, MaxCriteria, ActiveSeries.ZedCurve, NewLine, description)
          End If
          ' This check runs only on the fallback path. If the PCode has no entry, or both limits
          ' remain at their markers, the user is warned and nothing is added.
          If MinCriteria = Double.MinValue And MaxCriteria = Double.MaxValue Then
            'Note that if both limits are present, the generating procedure will always use both limits to compute the new series.
            '  such that even if the loop above assigns only one of the two limits, the other will be Double.MinValue or Double.MaxValue
            'Therefore, this condition does not need to be tested in the loop above.
            WarningMsg("No criteria limits have been set for PCode " & ActiveSeries.PCode, "", Nothing, False, "WRDB Warning")
            Exit Sub
          End If
        End If

        NewLine.Label.Text = ActiveSeries.PCode & " - Criteria Limits"

      ElseIf sender Is mnuCalcDailyAvgMinMax Then
        Dim FormAvgMinMax As New frmCalcAvgMinMax
        If FormAvgMinMax.ShowDialog(Me) = DialogResult.OK Then
          Dim myTime As String = FormAvgMinMax.txtTime.Text
          ' The time text must parse as a date, otherwise the calculation is abandoned.
          If Not IsDate(myTime) Then
            WarningMsg("You must enter a valid time!", "", Nothing, False, "WRDB Warning")
            Exit Sub
          End If
          Dim mycalc As enumAvgMinMax = enumAvgMinMax.Avg
          If FormAvgMinMax.optMin.Checked Then mycalc = enumAvgMinMax.Min
          If FormAvgMinMax.optMax.Checked Then mycalc = enumAvgMinMax.Max
          ComputeDailyAvgMinMax(ActiveSeries.ZedCurve, NewLine, description, mycalc, myTime)
          ' Choose is one-based, so the enum's integer value is shifted by one to pick the suffix
          ' name.
          NewLine.Label.Text &= " - Daily " & Choose(CInt(mycalc) + 1, "Avg", "Min", "Max")
        End If
        FormAvgMinMax = Nothing

      ElseIf sender Is mnuCalcMovingAvg Then
        Dim Answer As String = InputBox($"Enter the number of periods in the moving average to be associated with {ActiveSeries.Label}:", "Moving Average Curve Fit", 7)
        If Not IsNumeric(Answer) Then Exit Sub
        ' Fewer than two periods is rejected. A fractional entry passes and is rounded by CInt;
        ' for example, "2.6" becomes 3 periods.
        If Val(Answer) < 2 Then WarningMsg("You must enter an integer number of periods greater than 1.", "", Nothing, False, "WRDB Warning") : Exit Sub
        ComputeMovingAvg(CInt(Val(Answer)), ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - Moving Avg=" & Val(Answer)

      ElseIf sender Is mnuCalcLoess Then
        Dim Answer As String = InputBox($"Enter the LOESS span (e.g., 0.3 for 30% of the data) to be associated with {ActiveSeries.Label}:", "LOESS Curve Fit", 0.3)
        If Not IsNumeric(Answer) Then Exit Sub
        ' The span is the fraction of the data used for each local fit. For example, 0.3 means
        ' 30%, and anything outside 0.01 to 1 is refused.
        If Val(Answer) < 0.01 Or Val(Answer) > 1 Then WarningMsg("You must enter a LOESS span between 0.01 and 1.", "", Nothing, False, "WRDB Warning") : Exit Sub
        Dim LoessCurve As New structLoessCurve
        LoessCurve.Bandwidth = Val(Answer)
        ComputeLoess(LoessCurve, ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - LOESS Fit=" & LoessCurve.Bandwidth

      ElseIf sender Is mnuCalcSine Then
        ' The period is in days, and only the numeric check is applied to it.
        Dim Answer As String = InputBox($"Enter the sine curve period in days (e.g., 365 computes an annual cycle) to be associated with {ActiveSeries.Label}:", "Sine Curve Fit", 365)
        If Not IsNumeric(Answer) Then Exit Sub
        Dim SineCurve As New structSineCurve
        SineCurve.Period = Val(Answer)
        ComputeSineCurve(SineCurve, ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - Sine Fit=" & SineCurve.Period

      ElseIf sender Is mnuCalcScatterOneToOne Then
        ComputeScatterFit(enumCurveFit.OneToOne, ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - 1:1 Line"

      ElseIf sender Is mnuCalcScatterLinear Then
        ComputeScatterFit(enumCurveFit.linear, ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - Linear Fit"

      ElseIf sender Is mnuCalcScatterPower Then
        ComputeScatterFit(enumCurveFit.power, ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - Power Fit"

      ElseIf sender Is mnuCalcScatterExponential Then
        ComputeScatterFit(enumCurveFit.exponential, ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - Exponential Fit"

      ElseIf sender Is mnuCalcProbNormal Then
        ' The cast assumes the active series is a probability series. Any other series throws, and
        ' the error form reports it.
        ComputeProbFit(enumProbFit.Normal, CType(ActiveSeries, clsSeriesProbability).ProbOption, ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - Normal Fit"

      ElseIf sender Is mnuCalcProbLogNormal Then
        ComputeProbFit(enumProbFit.LogNormal, CType(ActiveSeries, clsSeriesProbability).ProbOption, ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - Log-Normal Fit"

      ElseIf sender Is mnuCalcProbLogPearson Then
        ComputeProbFit(enumProbFit.LogPearson3, CType(ActiveSeries, clsSeriesProbability).ProbOption, ActiveSeries.ZedCurve, NewLine, description)
        NewLine.Label.Text &= " - Log-Pearson III Fit"

      End If

      ' The new line is added in association with ActiveSeries. The axes must be recomputed before
      ' the refresh so the new points fall within the scales.
      MyGraphTab.AddSeries(ActiveSeries, NewLine, description, False)
      MyGraphTab.Zed.AxisChange()
      MyGraphTab.Zed.Refresh()
      EnableSeriesButtons()
      MyGraphTab = Nothing

      ' set selected row and y index
      MyCellAddress = dgSeries.CurrentCellAddress
      ' The row index is read after the series is added, and the row below it is selected once the
      ' grid is rebuilt.
      Dim MyRowIndex As Integer = MyCellAddress.Y
      ' rebuild table
      dgSeries.Rows.Clear()
      ' The table and graph are hidden while every series is re-added to the emptied grid, then
      ' shown again.
      tblSeries.Visible = False
      modGraph.ActiveGraphTab.Zed.Visible = False
      For Each SelectedSeries As clsSeries In modGraph.ActiveGraphTab.Series
        AddSeriesToGrid(SelectedSeries)
      Next
      Me.lblRefreshing.Visible = False
      tblSeries.Visible = True
      modGraph.ActiveGraphTab.Zed.Visible = True
      ' Column 2 of the next row becomes current, and the horizontal scroll is reset to the left
      ' edge.
      dgSeries.CurrentCell = dgSeries.Item(2, MyRowIndex + 1)
      dgSeries.HorizontalScrollingOffset = 0

      UpdateTableList()

    Catch ex As Exception
      ' Any failure in the branches above, such as a bad index or cast, is reported here instead
      ' of escaping the event handler.
      frmError.ErrorMsg("", ex, Nothing)
    End Try

  End Sub


#End Region

End Class
