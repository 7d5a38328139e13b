' Builds and shows a graph from the map's current state, choosing the data source by the form's
' Mode. In data analysis mode, series come from selected rows of the WRDB stations layer that have
' results. In animation mode, series come from selected features of the active layer, each
' resolved to a dataset station ID through the configured linkage type. For profile and
' cross-section graphs, the distance between successive feature centroids is summed, scaled by a
' conversion factor, into a distance-to-station dictionary for each layer, and each dictionary
' becomes one series. Each branch calls ShowGraph before any AddSeries, and the finished graph
' object is stored on the Tag of the last open form.
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports Microsoft.VisualBasic.ApplicationServices
Imports Ookii.Dialogs.WinForms
Imports System.Windows.Forms
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Gis.modGIS
Imports WRDB.Graph
Imports WRDB.Graph.clsGraph
Imports WRDB.Graph.modGraph
Imports WRDB.Webmap
Imports wContour
Imports wContour.modWContour

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Returns False when a prerequisite layer or variable is missing or the user cancels a dialog,
    ''' and True once a graph has been shown.
    ''' </summary>
    Friend Async Function OutputGraph(GraphType As enumGraphType, Optional BypassManageSeries As Boolean = False) As Task(Of Boolean)
        Dim myGraph As New clsGraph

        If Mode = enumMode.OutputData Then 'data analysis mode
            'Series = variable + WRDB station
            'New Graph

            If WRDBStationsLayer Is Nothing Then
                WarningMsg("You must load a WRDB Stations layer first.")
                Return False
            End If

            Select Case GraphType
                ' With no station selection, the graph opens with no added series; otherwise True
                ' is passed as the extra ShowGraph argument before the series are added.
                Case enumGraphType.Bar, enumGraphType.Line, enumGraphType.Depth, enumGraphType.QQPlot, enumGraphType.ProbPlot 'Series are stations
                    If WRDBStationsLayer.Selection Is Nothing OrElse WRDBStationsLayer.Selection.Count = 0 Then
                        Await myGraph.ShowGraph(WRDBProject.Name, clsProject.SelectedData, GraphType)
                    Else
                        Await myGraph.ShowGraph(WRDBProject.Name, clsProject.SelectedData, GraphType, True)

                        'Get Series from selected stations
                        Dim CombinedSeriesString As String = ""  'Valid only when combining series into one
                        ' The selection is cast to IndexSelection, so each item is a row index
                        ' into the stations DataTable.
                        For Each myRow As Integer In CType(WRDBStationsLayer.Selection, IndexSelection)
                            Dim StationID As String = TestNull(WRDBStationsLayer.DataSet.DataTable.Rows(myRow)("Station_ID"))
                            ' Rows whose NumResult is null are treated as 0, so only stations that
                            ' have at least one result become series.
                            If TestNull(WRDBStationsLayer.DataSet.DataTable.Rows(myRow)("NumResult"), 0) > 0 Then
                                If mnuGraphCombine.Checked Then
                                    ' Station IDs are joined with semicolons, e.g. A then B gives
                                    ' "A;B", which is passed as a single series ID. The variable
                                    ' is the part of the combo text before DashSeparator.
                                    CombinedSeriesString = CombinedSeriesString & IIf(CombinedSeriesString = "", "", ";") & StationID
                                Else
                                    'Create Series for each Station
                                    Await myGraph.AddSeries(StationID, SplitString(cboVariable.Text, DashSeparator)(0), "Depth")
                                End If
                            End If
                        Next
                        ' If no selected station had results, the combined string is still "" at
                        ' this point and is passed as the series ID.
                        If mnuGraphCombine.Checked Then
                            'Create one Series containing CombinedSeries from above
                            Await myGraph.AddSeries(CombinedSeriesString, SplitString(cboVariable.Text, DashSeparator)(0), "Depth")
                        End If
                    End If

                ' Other graph types do not use the station selection.
                Case Else
                    Await myGraph.ShowGraph(WRDBProject.Name, clsProject.SelectedData, GraphType)
            End Select

        ElseIf Mode = enumMode.Animate Then 'Animation Mode
            'Series = selected points in GIS Layer
            'New Graph

            If AnimationInfo.DataLayer Is Nothing OrElse cboVariable.Text = "None" Then
                ' "None" is the combo entry meaning no variable is selected.
                WarningMsg("You must first load and configure a data layer and select a variable to display.")
                Return False
            End If

            'check for selection
            If AnimationInfo.DataLayer.Selection Is Nothing OrElse AnimationInfo.DataLayer.Selection.Count = 0 Then
                ' With no feature selection, the graph opens on the dataset file without
                ' per-station series.
                Await myGraph.ShowGraph(Me, AnimationInfo.dsData.FileName, GraphType)
            Else

                'create a new graph

                Dim MakeComboGraphs As Boolean = False

                ' The layer prompt appears only when the layer combo is enabled and the graph is
                ' not a Depth graph. Cancel aborts the whole call.
                If cboLayer.Enabled AndAlso GraphType <> enumGraphType.Depth Then
                    Select Case frmSelectOption.SelectOption(Me, "Layer Selection", "Only a single layer is displayed on the map but you have the option of graphing multiple layers. What do you want to do?", "Use this option for the rest of this session", $"Create a single graph for the currently selected layer ({cboLayer.Text}).", "Create graphs for all layers.")
                        Case frmSelectOption.enumResult.Option1 'single layer
                            MakeComboGraphs = False
                        Case frmSelectOption.enumResult.Option2 'combo graph
                            MakeComboGraphs = True
                        Case frmSelectOption.enumResult.Cancel
                            Return False
                    End Select
                End If

                ' The conversion factor and offset are kept in the form fields distConv and
                ' distOffset, so the next call starts from the last values entered.
                If GraphType.Equals(enumGraphType.Profile) Then 'Profile graph uses centroid distances from first centroid.
                    'Check conversion and offset
                    Dim distForm As New frmGraphProfile
                    distForm.txtConversion.Text = distConv
                    distForm.txtOffset.Text = distOffset

                    If String.IsNullOrEmpty(ProjectProjection.Unit.Name) Then
                        distForm.lblNote.Text = ""
                    Else
                        distForm.lblNote.Text = $"Current map projection units: {ProjectProjection.Unit.Name}"
                    End If
                    If distForm.ShowDialog(Me) = DialogResult.OK Then
                        ' Val returns 0 for non-numeric text, and a zero factor ends the call at
                        ' the check below.
                        distConv = Val(distForm.txtConversion.Text)
                        distOffset = Val(distForm.txtOffset.Text)
                    Else
                        distForm.Dispose()
                        Return False
                    End If
                    distForm.Dispose()
                    distForm = Nothing

                    ' The two columns are created on first use, then cleared for every feature so
                    ' values from an earlier profile don't remain on unselected features.
                    If Not ActiveFeatureLayer.DataSet.DataTable.Columns.Contains("River Mile") Then
                        ActiveFeatureLayer.DataSet.DataTable.Columns.Add("River Mile", GetType(Double))
                    End If

                    If Not ActiveFeatureLayer.DataSet.DataTable.Columns.Contains("Segment Name") Then
                        ActiveFeatureLayer.DataSet.DataTable.Columns.Add("Segment Name", GetType(String))
                    End If

                    For Each drFeature As IFeature In ActiveFeatureLayer.DataSet.Features
                        drFeature.DataRow("River Mile") = DBNull.Value
                        drFeature.DataRow("Segment Name") = DBNull.Value
                    Next

                    ' This check comes after the columns are cleared, so a zero factor still
                    ' resets them before returning False.
                    If distConv = 0 Then
                        Return False
                    End If
                End If

                Await myGraph.ShowGraph(Me, AnimationInfo.dsData.FileName, GraphType, True)

                'Collect the selected stations
                Dim lstStations As New List(Of Feature)
                ' When a polygon exists, station order comes from CreateOrderedListfromSelection.
                ' Each ID is found by an attribute query with single quotes doubled (a'b becomes
                ' a''b), and the first matching index is used.
                If lstPolygon.Count > 0 Then
                    For Each stationID As String In CreateOrderedListfromSelection(lstPolygon(0))
                        lstStations.Add(CType(ActiveFeatureLayer.DataSet.Features, IList(Of IFeature))(ActiveFeatureLayer.DataSet.SelectIndexByAttribute($"[{IDField(ActiveFeatureLayer)}]='{stationID.Replace("'", "''")}'")(0)))
                    Next
                Else
                    ' Without a polygon, features keep the layer's selection order.
                    For Each fStation As Feature In ActiveFeatureLayer.Selection.ToFeatureList()
                        lstStations.Add(fStation)
                    Next
                End If

                Dim DepthVariable As String = "Depth"
                Dim DepthAsked As Boolean = False
                Dim distTotal As Double = 0
                ' By default only the displayed layer is graphed. Combo graphs span every combo
                ' item, and a disabled combo forces layer 0 regardless of the choice.
                Dim startLayer As Integer = cboLayer.SelectedIndex
                Dim endLayer As Integer = startLayer
                If MakeComboGraphs Then
                    startLayer = 0
                    endLayer = cboLayer.Items.Count - 1
                End If
                If Not cboLayer.Enabled Then
                    startLayer = 0
                    endLayer = 0
                End If
                For intLayer As Integer = startLayer To endLayer
                    Dim optionalLayerName As String = ""
                    ' For example, combo item "3" gives the series name "GIS Layer 3"; a disabled
                    ' combo gives just "GIS Layer".
                    If cboLayer.Enabled Then optionalLayerName = " " & cboLayer.Items(intLayer)
                    Dim seriesBaseString As String = "GIS Layer" & optionalLayerName

                    ' A new dictionary for each layer. Distances restart at 0 for each layer.
                    Dim RiverMile As New Dictionary(Of Double, String)
                    distTotal = 0
                    For i As Integer = 0 To lstStations.Count - 1

                        Dim stationID As String = ""
                        ' Each linkage type turns a feature into a station ID. If none resolves,
                        ' stationID stays "" and the feature is skipped below.
                        Select Case AnimationInfo.DataLinkageType
                            Case enumLinkageType.StationID
                                stationID = TestNull(lstStations(i).DataRow(AnimationInfo.DataAttribute))

                            Case enumLinkageType.Metadata
                                AnimationInfo.dsData.TryGetStationIDFromMetadata(lstStations(i).DataRow(AnimationInfo.DataField), stationID)

                            Case enumLinkageType.SegmentNum
                                ' The segment attribute is a 1-based index read through CDbl, so
                                ' "5" or "5.0" both pick StationIDs()(4).
                                Dim cs As String = TestNull(lstStations(i).DataRow(AnimationInfo.DataAttribute))
                                If cs <> "" Then
                                    stationID = TestNull(AnimationInfo.dsData.StationIDs()(CInt(CDbl(cs) - 1)))
                                End If

                            Case enumLinkageType.ParseIJK, enumLinkageType.IJKtoIJK
                                ' The lookup key is I, J and the layer's combo text, e.g. I=3,
                                ' J=7, layer item "2" gives "3,7,2".
                                Dim ijk As String = $"{TestNull(lstStations(i).DataRow("I"))},{TestNull(lstStations(i).DataRow("J"))},{cboLayer.Items(intLayer)}"
                                AnimationInfo.dsData.TryGetStationIDFromIJK(ijk, stationID)
                        End Select

                        If stationID <> "" And cboVariable.Text <> "None" Then
                            Select Case GraphType
                                Case enumGraphType.Depth
                                    ' The depth-variable dialog is shown at most once per call. It
                                    ' lists every variable item except the first, and cancelling
                                    ' returns False even partway through the loop.
                                    If Not DepthAsked Then
                                        'first time through, update depth series
                                        Dim GraphWithDepthOptions As New frmGraphDepth()
                                        For j As Integer = 1 To cboVariable.Items.Count - 1
                                            GraphWithDepthOptions.cboDepthVar.Items.Add(SplitString(CStr(cboVariable.Items(j)), DashSeparator)(0))
                                        Next

                                        GraphWithDepthOptions.cboDepthVar.Text = DepthVariable
                                        If GraphWithDepthOptions.ShowDialog(Me) = DialogResult.OK Then
                                            DepthVariable = GraphWithDepthOptions.cboDepthVar.Text
                                            DepthAsked = True
                                        Else
                                            GraphWithDepthOptions.Dispose()
                                            Return False
                                        End If

                                        GraphWithDepthOptions.Dispose()
                                        GraphWithDepthOptions = Nothing
                                    End If
                                    'add series to the graph
                                    Await myGraph.AddSeries(stationID, SplitString(cboVariable.Text, DashSeparator)(0), DepthVariable)

                                Case enumGraphType.Profile
                                    ' The first station is at distance 0. Each later one adds the
                                    ' centroid-to-centroid distance times distConv, e.g. centroids
                                    ' 100 units apart with distConv 0.5 add 50. The offset is not
                                    ' applied here.
                                    If i = 0 Then 'first time through
                                        'start total at 0
                                        distTotal = 0
                                    Else
                                        'add difference between current centroid and previous. convert to feet or meters.
                                        distTotal += lstStations(i).Geometry.Centroid.Distance(lstStations(i - 1).Geometry.Centroid) * distConv
                                    End If

                                    ' Dictionary.Add throws if two stations reach the same
                                    ' cumulative distance, such as when consecutive centroids
                                    ' coincide.
                                    RiverMile.Add(distTotal, stationID)

                                    'Update the river mile field in the data table
                                    lstStations(i).DataRow("River Mile") = System.Math.Round(distTotal, 3)
                                    lstStations(i).DataRow("Segment Name") = stationID

                                Case enumGraphType.CrossSection
                                    If i = 0 Then 'first time through
                                        'start total at 0
                                        distTotal = 0
                                    Else
                                        'add difference between current centroid and previous. convert to feet or meters.
                                        distTotal += lstStations(i).Geometry.Centroid.Distance(lstStations(i - 1).Geometry.Centroid) * distConv
                                    End If

                                    ' Cross sections build the same distance dictionary but leave
                                    ' the attribute table unchanged.
                                    RiverMile.Add(distTotal, stationID)

                                Case Else 'Bar, Line or Other
                                    Await myGraph.AddSeries(stationID, SplitString(cboVariable.Text, DashSeparator)(0), "Depth")
                            End Select
                        End If

                    Next
                    ' Each layer with at least one resolved station adds one series, keyed by
                    ' distance and tied to the current animation date.
                    If (GraphType = enumGraphType.Profile OrElse GraphType = enumGraphType.CrossSection) AndAlso RiverMile.Count > 0 Then
                        Await myGraph.AddSeries(seriesBaseString, RiverMile, SplitString(cboVariable.Text, DashSeparator)(0), AnimationInfo.ThisDate)
                    End If
                Next
            End If
        End If

        'point to last graph on tag.
        Application.OpenForms(Application.OpenForms.Count - 1).Tag = myGraph


        ' This is also reached when Mode matches neither branch, in which case no graph was shown.
        Return True

    End Function

End Class
