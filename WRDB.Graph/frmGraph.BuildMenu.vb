Imports WRDB.Data.Extensions_String
Imports WRDB.Data.Extensions_Date
Imports WRDB.Data.Extensions_Io
Imports WRDB.Data.Extensions_Process
Imports WRDB.Data.Extensions_Double
Imports WRDB.Data.Extensions_Long
Imports WRDB.Data.Extensions_Integer
Imports WRDB.Data.Extensions_CheckBox
Imports WRDB.Data.Extensions_List

Imports WRDB.Data
Imports WRDB.Data.IniSection.enumIniReturn

Imports WRDB.Controls
Imports WRDB.Controls.Extensions_Control

Imports ZedGraph

Imports Xabe.FFmpeg
Imports System.Drawing.Drawing2D

Imports System.Text.RegularExpressions
Imports ExplorerTree.ExplorerTreeNode

Partial Public Class frmGraph
  Inherits Form

#Region "Menu Actions-Tools"

  ''' <summary>
  ''' One handler serves every build command; the sender decides the mode (single tab, multiple
  ''' station single parameter, single station multiple parameter, or calibration), so each new
  ''' button must be added to the sender tests below.
  ''' </summary>
  Private Async Sub mnuToolsBuild_Click(sender As Object, e As EventArgs) Handles mnuToolsBuildMultiSP.Click, mnuToolsBuildMultiP.Click, mnuToolsBuildSingle.Click, _
    mnuToolsBuildCalib.Click, tbBuildSingle.Click, tbBuildMultiSP.Click, tbBuildMultiP.Click, tbBuildCalib.Click

    'Create Cancellation handler to track cancellation clicks
    Using tokensrc As New CancellationTokenSourceEx(Cancellation)

      ' The flag is True only for the calibration commands.
      Dim tblTable As clsTable = GetTable(sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib)
      If tblTable Is Nothing Then Return

      'Get calibration information (if relevant)
      WriteProgress("Getting lists of stations and pcodes...")
      Dim lstCalibSeries As New List(Of clsSeriesGroup)
      ' Calibration series groups drive the outer loop; each group filters stations and pcodes
      ' with its own patterns.
      If tblTable.TableType = clsTable.enumTableType.Calibration AndAlso tblTable.Calibration.SeriesGroups.Count > 0 Then
        lstCalibSeries.AddRange(tblTable.Calibration.SeriesGroups.ToArray)
      Else
        ' Without calibration groups, one group with empty filters stands in, so every station
        ' and pcode passes and the outer loop runs once.
        lstCalibSeries.Add(New clsSeriesGroup("GARVOVEL GROUP", "", ""))
      End If

      'Get the current list of stations
      Dim lstStations As New List(Of String)
      lstStations.AddRange(Await tblTable.GetStationListFormatted(""))

      'Get the current list of pCodes
      Dim lstPCodes As New List(Of String)
      lstPCodes.AddRange(Await tblTable.GetPCodeList("", tokensrc.Token))

      'Get Setup criteria to plot
      Dim ini As New clsIniFile(DefaultFile, True)

      'Invoke a station/pcode selection form
      Dim x As New frmSelectStaPCode

      'If this is a calibration table, disable pCode selection
      If tblTable.TableType = clsTable.enumTableType.Calibration AndAlso tblTable.Calibration.SeriesGroups.Count > 0 Then
        ' The pcodes stay all checked and cannot be changed here, so the groups' parameter
        ' filters decide which pcodes are built.
        x.lblCalibration.Visible = True
        x.chkParameter.Enabled = False
        x.btnParmAll.Enabled = False
        x.btnParmNone.Enabled = False
      End If

      'Load the lists
      With x.chkStation
        ' Every station and pcode starts checked; the user unchecks what to leave out.
        .Items.AddRange(lstStations.ToArray)
        For intItem As Integer = 0 To .Items.Count - 1
          .SetItemChecked(intItem, True)
        Next
      End With
      With x.chkParameter
        .Items.AddRange(lstPCodes.ToArray)
        For intItem As Integer = 0 To .Items.Count - 1
          .SetItemChecked(intItem, True)
        Next
      End With

      Dim strSelStation As String, strSelParameter As String
      Dim blnAnnotateTitle As Boolean, blnAnnotateStats As Boolean, blnAnnotateLimits As Boolean
      Dim strCreateTitle As String
      Dim YAxisPCode As Boolean, YAxisName As Boolean, YAxisUnits As Boolean
      Dim YAxisUseMin As Boolean, YAxisUseMax As Boolean
      Dim YAxisMin As String, YAxisMax As String
      Dim GraphType As enumGraphType
      ' The dialog's values are read only on OK, and the dialog is disposed on both paths.
      If x.ShowDialog(Me) = DialogResult.OK Then

        lstStations.Clear()
        For Each strSelStation In x.chkStation.CheckedItems
          lstStations.Add(strSelStation)
        Next
        lstPCodes.Clear()
        For Each strSelParameter In x.chkParameter.CheckedItems
          lstPCodes.Add(strSelParameter)
        Next
        blnAnnotateTitle = x.chkTitle.Checked
        blnAnnotateStats = x.chkStats.Checked
        blnAnnotateLimits = x.chkPCodeLimits.Checked
        YAxisPCode = x.chkYAxisPCode.Checked
        YAxisName = x.chkYAxisName.Checked
        YAxisUnits = x.chkYAxisUnits.Checked
        YAxisUseMin = x.chkYMin.Checked
        YAxisUseMax = x.chkYMax.Checked
        strCreateTitle = x.txtTitle.Text
        YAxisMin = x.txtYMin.Text
        YAxisMax = x.txtYMax.Text
        ' The combo index is cast straight to the enum, so the combo's item order must match
        ' enumGraphType.
        GraphType = x.cboGraphType.SelectedIndex

        x.Dispose()

      Else
        x.Dispose()
        Return
      End If

      ' Get the stations/pcodes selected for this build
      Dim intGraphs As Integer = 0

      For Each grp In lstCalibSeries
        For Each pc In lstPCodes
          For Each sta In lstStations
            ' List items are formatted with a dash separator; only the text before it, the ID,
            ' is matched against the group filters.
            Dim strStation As String = SplitString(sta, DashSeparator, False, True)(0)
            Dim strPCode As String = SplitString(pc, DashSeparator, False, True)(0)
            ' An empty filter matches everything; otherwise the VB Like pattern must match.
            If (String.IsNullOrEmpty(grp.StationFilter) OrElse strStation Like grp.StationFilter) AndAlso
              (String.IsNullOrEmpty(grp.ParameterFilter) OrElse strPCode Like grp.ParameterFilter) Then
              intGraphs += 1
            End If
          Next
        Next
      Next
      ' Each calibration series produces three graphs (time series, probability and scatter), so
      ' the count is tripled to match the three progress steps per series.
      If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then intGraphs *= 3
      WriteProgress()

      If Not ExpertMode Then
        'Request permission to create a bunch of graphs
        Select Case WarningMsg($"You are about to add up to {intGraphs} series to one or more tabs; do you want to continue?", "", Nothing, False, "WRDB Warning")
          ' Only Cancel stops the build; any other answer continues.
          Case DialogResult.Cancel : Return
        End Select
      End If

      ' Single mode creates one tab up front, and every series goes onto it.
      If sender Is mnuToolsBuildSingle Or sender Is tbBuildSingle Then
        Await AddGraphTab(ini)
      End If

      'Initialize the screen update process
      Dim intSeries As Integer = 0
      _IsBuildCancelled = False
      ' The tab control stays hidden while graphs are built and is shown again at the end of
      ' the build, whether it completes or is cancelled.
      TabGraph.Visible = False

      'Set up the calibration layout
      Dim layCal As clsLayout = Nothing
      If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then
        If Layouts.TryGetValue("Calibration", layCal) Then
        Else 'not found
          Layouts.Add("Calibration", New clsLayout("Calibration"))
        End If

        'get the layout.
        layCal = Layouts("Calibration")
        With layCal
          ' Old calibration pages are cleared so this build's pages replace them.
          .PageContents.Clear()
          .NumCols = 2
          .NumRows = 2
          .Landscape = False
          .DrawBorders = True
          ' Panes are placed explicitly below as a 2x2 grid: (0,0) time series, (1,0)
          ' probability, (1,1) scatter, and (0,1) the calibration text.
          .AutoAssign = False
        End With
      End If

      '++++++++++++++++++++++++++++++++++++++++
      'Create the individual Station/pcode lists
      Dim bolNotPlottedCalibration As Boolean = False

      WriteProgress("Building graphs...")
      For Each SG In lstCalibSeries
        'Create tabs for multiple station single parameter
        If lstCalibSeries.Count > 1 AndAlso (sender Is mnuToolsBuildMultiSP OrElse sender Is mnuToolsBuildCalib OrElse sender Is tbBuildMultiSP OrElse sender Is tbBuildCalib) Then
          'Create a new bank of tabs and series based on time series
          Await AddGraphTab(ini)
        End If

        For Each pc In lstPCodes
          'Create new tabs for single station multiple parameter
          If lstCalibSeries.Count = 1 AndAlso (sender Is mnuToolsBuildMultiP OrElse sender Is tbBuildMultiP) Then
            'Create a new bank of tabs and series based on time series
            Await AddGraphTab(ini)
          End If

          For Each sta In lstStations

            'ADD A SERIES FOR THIS STATION&PCODE COMBO
            'Check for build cancellation (which is at the status bar)
            tokensrc.Token.ThrowIfCancellationRequested()

            Dim strStation As String = SplitString(sta, DashSeparator, False, True)(0)
            Dim strPCode As String = SplitString(pc, DashSeparator, False, True)(0)

            'Make sure the station/parameter is included in the SG
            If Not ((String.IsNullOrEmpty(SG.StationFilter) OrElse strStation Like SG.StationFilter) AndAlso
                (String.IsNullOrEmpty(SG.ParameterFilter) OrElse strPCode Like SG.ParameterFilter)) Then
              Continue For 'Not part of this parameter type
            End If

            'Create new tabs for multiple station single parameter
            If lstCalibSeries.Count = 1 AndAlso (sender Is mnuToolsBuildMultiSP OrElse sender Is mnuToolsBuildCalib OrElse sender Is tbBuildMultiSP OrElse sender Is tbBuildCalib) Then
              'Create a new bank of tabs and series based on time series
              Await AddGraphTab(ini)
            End If

            ' A new pane is made per series, but it is filled and kept only in calibration mode.
            Dim pane As New clsPaneContents

            With ActiveGraphTab
              .GraphType = GraphType

              ' Get the first time for this station/pcode
              Dim str As String = ""
              Dim dt As Date = Nothing
              Select Case .GraphType
                Case enumGraphType.TimeSeries, enumGraphType.Prob_BoxWhisker, enumGraphType.Depth, enumGraphType.Histogram
                  ' Dates are joined with ";" and empty dates are written as "<NULL>"; only the
                  ' first entry is used as the start date. For other graph types the date stays
                  ' Nothing.
                  str = (Await tblTable.GetDateList(strStation, strPCode)).ToCSV(";", "<NULL>")
              End Select
              If str <> "" Then dt = CDate(str.Split(";")(0))

              '2. ADD THIS STATION/PCODE AS A SERIES
              Await .AddSeries(tblTable, strStation, strPCode, dt, enumTimeWindow.All, 0, strStation, strPCode, str, 0, 0, sender Is mnuToolsBuildSingle Or sender Is tbBuildSingle, Nothing, "", "", False, Nothing)
              If sender Is mnuToolsBuildMultiP Or sender Is tbBuildMultiP Then
                'Graphs created as single station, multiple parameters have this tab's name equal to the pcode
                .Name = strPCode
              ElseIf sender Is mnuToolsBuildMultiSP Or sender Is mnuToolsBuildCalib Or sender Is tbBuildMultiSP Or sender Is tbBuildCalib Then
                'Graphs created as multiple stations, single parameter have this tab's name equal to the pcode and station
                .Name = strPCode & " at " & strStation
              End If

              ' Set appropriate axis titles and limits
              ' Loop through the series of this tab to set the graph axis title and autoscale values
              Dim YAxisTitle As String
              ' This walks every series on the active tab, not only the one just added, so
              ' earlier series get the same axis settings again.
              For Each mySeries In .Series
                Dim strNewPCode As String = ""
                Dim myPcodeInfo As clsTable.structPCodeSupport = Nothing
                If mySeries.Table IsNot Nothing AndAlso mySeries.Table.TableType = clsTable.enumTableType.Calibration Then
                  strNewPCode = mySeries.Table.Calibration.GetSourcePCode(mySeries.StationID, mySeries.PCode)
                  ' Calibration series take their pcode info from the measured table through the
                  ' source pcode; a series with no pcode info is skipped and keeps its current
                  ' axis.
                  If Not mySeries.Table.Calibration.tblMeasured.PCodeSupport.ContainsKey(strNewPCode) Then Continue For
                  myPcodeInfo = mySeries.Table.Calibration.tblMeasured.PCodeSupport(strNewPCode)
                Else
                  strNewPCode = mySeries.PCode
                  If mySeries.Table Is Nothing OrElse Not mySeries.Table.PCodeSupport.ContainsKey(strNewPCode) Then Continue For
                  myPcodeInfo = mySeries.Table.PCodeSupport(strNewPCode)
                End If

                ' Axis title
                YAxisTitle = ""
                If YAxisPCode Then YAxisTitle = strNewPCode
                ' Example: with pcode, name and units all chosen, "DO", "Dissolved Oxygen" and
                ' "mg/L" give "DO: Dissolved Oxygen (mg/L)"; with only units chosen the title is
                ' "mg/L".
                If YAxisName AndAlso myPcodeInfo.Name.Trim <> "" Then YAxisTitle &= IIf(YAxisTitle = "", "", ": ") & myPcodeInfo.Name.Trim
                If YAxisUnits AndAlso myPcodeInfo.Units.Trim <> "" Then YAxisTitle &= IIf(YAxisTitle = "", myPcodeInfo.Units.Trim, " (" & myPcodeInfo.Units.Trim & ")")

                ' Set the axis title
                For i = 1 To IIf(GraphType = enumGraphType.Scatter, 2, 1) 'scatter plots have two axes for a pcode
                  Dim blnXAxis As Boolean = False
                  Select Case GraphType
                    ' Depth and histogram graphs plot the parameter on the X axis; a scatter
                    ' plot sets both axes, with the second pass setting X.
                    Case enumGraphType.Depth, enumGraphType.Histogram : blnXAxis = True
                    Case enumGraphType.Scatter : blnXAxis = i = 2
                    Case Else : blnXAxis = False
                  End Select
                  'Set the axis title and scale
                  With New clsAxis(ActiveGraphTab.Zed, IIf(blnXAxis, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.YAxis), IIf(blnXAxis, 0, mySeries.YAxisIndex), ActiveGraphTab.GraphOptions.FontScaleFactor)
                    .Title = YAxisTitle
                    .AutoTitle = False
                    .AutoScaleMin = Not YAxisUseMin
                    .AutoScaleMax = Not YAxisUseMax
                    ' Non-numeric limit text sets no value, although autoscale is still turned
                    ' off for that end.
                    If YAxisUseMin And IsNumeric(YAxisMin) Then .Min = Val(YAxisMin)
                    If YAxisUseMax And IsNumeric(YAxisMax) Then .Max = Val(YAxisMax)
                  End With
                Next
              Next

              ' Set Graph parameters
              If YAxisUseMin = False And YAxisUseMax = False Then
                ' A full zoom happens only when neither limit is fixed; otherwise only the axes
                ' are recalculated, so the user's limits are kept.
                .ZoomExtents(Nothing, Nothing)
              Else
                .Zed.AxisChange()
              End If

              'For calibrations, reset the graph window to the calibration window
              If tblTable.TableType = clsTable.enumTableType.Calibration Then
                ' This must follow the zoom above, or the zoom would replace the calibration
                ' date window.
                With New clsAxis(ActiveGraphTab.Zed, clsAxis.enumAxis.XAxis, 0, ActiveGraphTab.GraphOptions.FontScaleFactor)
                  .Min = CDate(tblTable.Calibration.MinDate)
                  .Max = CDate(tblTable.Calibration.MaxDate)
                End With
                .Zed.AxisChange()
              End If

              'Add calibration info to the layout --------------------------------
              If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then
                pane(0, 0) = ActiveGraphTab.Name
              End If

            End With

            intSeries += 1
            WriteProgress($"Adding series for {pc} at {strStation}", intSeries, intGraphs, True)

            If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then

              '2.5 Add a Probability Distribution
              Dim AnnualUnit As enumTimeWindow = enumTimeWindow.All
              ' Aggregation values that are not listed keep the whole period.
              Select Case tblTable.Calibration.TimeAggregation
                Case clsCalibration.enumTimeAgg.None : AnnualUnit = enumTimeWindow.All
                Case clsCalibration.enumTimeAgg.Hour : AnnualUnit = enumTimeWindow._1_Hour
                Case clsCalibration.enumTimeAgg.Day : AnnualUnit = enumTimeWindow._1_Day
                Case clsCalibration.enumTimeAgg.Week : AnnualUnit = enumTimeWindow._1_Week
                Case clsCalibration.enumTimeAgg.Month : AnnualUnit = enumTimeWindow._1_Month
              End Select

              With layCal
                Await AddGraphTab(ini)
                intSeries += 1
                WriteProgress($"Adding probability series for {pc} at {strStation}", intSeries, intGraphs, True)

                With ActiveGraphTab
                  .Name = $"Prob {strPCode} at {strStation}"
                  .GraphType = enumGraphType.Probability

                  Await .AddSeries(tblTable, strStation, strPCode, Nothing, AnnualUnit, 0, strStation, strPCode, "", 0, 0, True, Nothing, "", "", False, Nothing)
                  .Reset()
                  Await LoadSettings(ini)
                  .SetGraphTitle()
                  .Zed.AxisChange()
                  .Zed.Refresh()
                  ' Zooming to extents happens only when the tab holds exactly one series.
                  If .Series.Count = 1 Then ActiveGraphTab.ZoomExtents(Nothing, Nothing) 'Set scale to first series
                  pane(1, 0) = .Name
                End With

                '2.8 Add a Scatter series
                Await AddGraphTab(ini)
                intSeries += 1
                WriteProgress($"Adding scatter series for {pc} at {strStation} (click status bar to cancel)...", intSeries, intGraphs, False)

                With ActiveGraphTab
                  .Name = $"Scatter {strPCode} at {strStation}"
                  .GraphType = enumGraphType.Scatter
                  ' The scatter tab's time window is set before the series is added, using the
                  ' same aggregation as the probability graph.
                  .AnimationInfo.TimeWindow = AnnualUnit
                  Await .AddSeries(tblTable, strStation, strPCode, Nothing, AnnualUnit, 0, strStation, strPCode, "", 0, 0, True, Nothing, "", "", False, Nothing)
                  Dim seriesCal As clsSeries, newLineItem As LineItem, myStr As String
                  ' Fit lines are added only when the scatter series was actually created.
                  If .Series.Count > 0 Then
                    seriesCal = .Series(0)
                    'Add the 1:1 line (y = x)
                    newLineItem = New LineItem(seriesCal.Label, New PointPairList(), Color.Fuchsia, SymbolType.None, 1)
                    myStr = ""
                    ' The fitted line copies the scatter curve's visibility and axes so that
                    ' both plot on the same scales.
                    With newLineItem
                      .IsVisible = seriesCal.ZedCurve.IsVisible
                      .IsX2Axis = seriesCal.ZedCurve.IsX2Axis
                      .IsY2Axis = seriesCal.ZedCurve.IsY2Axis
                      .YAxisIndex = seriesCal.ZedCurve.YAxisIndex
                    End With
                    frmSeries.ComputeScatterFit(enumCurveFit.OneToOne, seriesCal.ZedCurve, newLineItem, myStr)
                    newLineItem.Label.Text &= " - 1:1 Line"
                    .AddSeries(seriesCal, newLineItem, myStr, False)
                    newLineItem.Line.Color = Color.Blue

                    'Add a linear regression line
                    newLineItem = New LineItem(seriesCal.Label, New PointPairList(), Color.Blue, SymbolType.None, 1)
                    myStr = ""
                    With newLineItem
                      .IsVisible = seriesCal.ZedCurve.IsVisible
                      .IsX2Axis = seriesCal.ZedCurve.IsX2Axis
                      .IsY2Axis = seriesCal.ZedCurve.IsY2Axis
                      .YAxisIndex = seriesCal.ZedCurve.YAxisIndex
                    End With
                    frmSeries.ComputeScatterFit(enumCurveFit.Linear, seriesCal.ZedCurve, newLineItem, myStr)
                    newLineItem.Label.Text &= " - Linear Fit"
                    .AddSeries(seriesCal, newLineItem, myStr, False)
                    ' The linear fit takes the scatter symbols' fill color so the two can be
                    ' matched in the legend.
                    newLineItem.Line.Color = seriesCal.SymbolFillColor

                  End If
                  'Set titles
                  .Reset()
                  Await LoadSettings(ini)
                  .SetGraphTitle()
                  .Zed.AxisChange()
                  .Zed.Refresh()
                  If .Series.Count = 1 Then ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                  pane(1, 1) = .Name

                End With
                ' This cell holds the calibration description text rather than a tab name.
                pane(0, 1) = clsCalibration.GetCalibrationString(tblTable.Calibration.Name, "Default", strStation, strPCode)
                .PageContents.Add(pane)
              End With
            End If

            ' A cancelled build skips the remaining series and the annotation; the menus, tab
            ' dropdown and tab control are still restored after Done.
            If _IsBuildCancelled Then GoTo Done

          Next

        Next

        'Remove any blank tab created for this group
        If ActiveGraphTab.Series.Count = 0 Then
          ' This relies on the active graph tab being the selected tab.
          TabGraph.TabPages.Remove(TabGraph.SelectedTab)
        End If

      Next

      _IsModified = True

      If bolNotPlottedCalibration Then WarningMsg("One or more series from a calibration dataset were not plotted because either the measured or simulated data were missing.", "", Nothing, False, "WRDB Warning")

      WriteProgress("Annotating graphs...")
      If blnAnnotateTitle Then AnnotateTitles(strCreateTitle)
      ' The annotation menu handlers are reused so that all graphs are annotated the same way.
      If blnAnnotateStats Then mnuToolsAnnotateStats.PerformClick()
      If blnAnnotateLimits Then mnuToolsAnnotateLimits.PerformClick()

Done:
      WriteProgress()

      UpdateTabDropdown()
      EnableMenus()
      TabGraph.Visible = True

    End Using

  End Sub

#End Region

End Class
