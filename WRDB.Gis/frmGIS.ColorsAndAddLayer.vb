' Keeps the station list and info text box in step with the current map selection, builds gradient
' colors for animation symbology, and loads files as map layers. UpdateSelectionList reads
' selected rows from the stations layer, else the animation data layer, else the active layer, and
' rebuilds the text. GradientColor picks a color segment and calls ColorCombine, which blends each
' RGB channel through GammaCombine. AddLayer opens a file, settles a missing or mismatched
' projection (asking the user unless told not to), adds the layer to a group, selects it and
' reprojects the stations layer to the map projection.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Data.Forms
Imports DotSpatial.Symbology
Imports NetTopologySuite.Geometries
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmGIS
    Inherits Form

    ''' <summary>
    ''' Updates the selection list and corresponding selected indicies.
    ''' </summary>
    Private Sub UpdateSelectionList()
        Static _PreviousInfoText = ""
        Dim NewText As String = ""
        Dim ItemExists As Boolean

        Try

            ' The list is rebuilt from scratch on every call, so stale names from an earlier
            ' selection never remain.
            lstStations.Clear()

            ' Maps each listed name to its ID for the text below; Dictionary.Add throws on a
            ' duplicate name, which lands in the Catch and stops the update.
            Dim lstStationNames As New Dictionary(Of String, String)

            ' The stations layer takes precedence; the animation layer and then the active feature
            ' layer are used only when it has no selection.
            If WRDBStationsLayer IsNot Nothing AndAlso WRDBStationsLayer.Selection IsNot Nothing AndAlso WRDBStationsLayer.Selection.Count > 0 Then
                For Each I As Integer In CType(WRDBStationsLayer.Selection, IndexSelection)
                    ' Columns are read by position (1, 2, 3), and TestNull substitutes an empty
                    ' string for a null cell.
                    Dim Name As String = TestNull(WRDBStationsLayer.DataSet.DataTable.Rows(I)(1), "")
                    Dim NWISID As String = TestNull(WRDBStationsLayer.DataSet.DataTable.Rows(I)(2), "")
                    Dim StnType As String = TestNull(WRDBStationsLayer.DataSet.DataTable.Rows(I)(3), "")
                    ItemExists = False
                    ' Mode decides whether a selected row is listed: OutputData needs NumResult
                    ' above zero (null counts as 0), the other two modes filter by the station
                    ' type combo where index 0 matches every type, and any other mode lists
                    ' nothing.
                    Select Case Mode
                        Case enumMode.OutputData
                            ItemExists = TestNull(WRDBStationsLayer.DataSet.DataTable.Rows(I)("NumResult"), 0) > 0
                        Case enumMode.Normal, enumMode.SelectStations
                            ItemExists = cboStationType.SelectedIndex = 0 OrElse cboStationType.Text = StnType
                    End Select
                    If ItemExists Then
                        lstStations.Add(Name)
                        lstStationNames.Add(Name, NWISID)
                    End If
                Next
                lstStations.Sort()
                ' The header shows the full selection count, not the listed count; with 5 selected
                ' rows of which 2 fail the filter, it reads 5 but lists 3 lines.
                NewText = String.Format("Selected Stations ({0:N0}):", WRDBStationsLayer.Selection.Count)
                For Each StationName In lstStations
                    NewText &= vbCrLf & StationName & ": " & lstStationNames(StationName)
                Next

            ElseIf AnimationInfo.DataLayer IsNot Nothing AndAlso AnimationInfo.DataLayer.Selection IsNot Nothing AndAlso AnimationInfo.DataLayer.Selection.Count > 0 Then
                For Each I As Integer In CType(AnimationInfo.DataLayer.Selection, IndexSelection)
                    Dim Name As String = ""
                    Dim NWISID As String = "Unknown"
                    With AnimationInfo.DataLayer.DataSet.DataTable.Rows(I)
                        Select Case AnimationInfo.DataLinkageType
                            ' For these linkage types the name comes from the configured attribute
                            ' column; otherwise it is the grid cell as "I,J", for example "3,7".
                            Case enumLinkageType.Metadata, enumLinkageType.DataAttribute, enumLinkageType.StationID
                                Name = TestNull(.Item(AnimationInfo.DataAttribute), "")
                            Case Else
                                Name = $"{TestNull(.Item("I"), "")},{TestNull(.Item("J"), "")}"
                        End Select
                    End With
                    lstStations.Add(Name)
                    lstStationNames.Add(Name, NWISID)
                    NewText &= vbCrLf & Name & ": " & NWISID

                Next
                lstStations.Sort()
                NewText = String.Format("Selected Items ({0:N0}):", AnimationInfo.DataLayer.Selection.Count)
                For Each StationName In lstStations
                    NewText &= vbCrLf & StationName & ": " & lstStationNames(StationName)
                Next

            ElseIf ActiveFeatureLayer IsNot Nothing Then
                NewText = "Selected Items: " & ActiveFeatureLayer.Selection.Count
            End If
            ' The box is only rewritten when the text changes; Replace converts the literal
            ' two-character sequence backslash-n, since VB strings do not interpret escapes.
            If NewText <> txtInfo.Text Then
                txtInfo.Text = NewText.Replace("\n", vbCrLf)
                _PreviousInfoText = NewText
            End If

            lstStations.Sort()

            ' Button visibility is only touched in modes that allow station selection; in other
            ' modes it keeps whatever state it had.
            If ModeSettings.AllowStationSelection Then
                btnSelect.Visible = lstStations.Count > 0
            End If
        Catch ex As Exception
            ' Errors are reported through frmError rather than propagated to the caller.
            frmError.ErrorMsg(, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opacity is clamped to 0..1, so 0 returns Color1 and 1 returns Color2; the three-argument
    ''' FromArgb makes the result fully opaque.
    ''' </summary>
    Private Shared Function ColorCombine(ByVal Color1 As Color, ByVal Color2 As Color, ByVal Opacity As Double) As Color
        ' // returns combination of two colors, with color1 under color2

        Opacity = Math.Min(1.0, Math.Max(0.0, Opacity))

        Return Color.FromArgb(GammaCombine(Color1.R, Color2.R, Opacity), GammaCombine(Color1.G, Color2.G, Opacity), GammaCombine(Color1.B, Color2.B, Opacity))
    End Function

    Private Function ColorToUInt(ByVal c As Color) As UInteger
        ' ToWin32 yields 0x00BBGGRR with a zero top byte, so the value is never negative and
        ' converts to UInt32.
        Return Convert.ToUInt32(ColorTranslator.ToWin32(c))
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object and relies on late-bound conversion in
    ''' Color.FromArgb. Channels are converted to linear light with gamma 2.2, mixed, then
    ''' re-encoded and rounded; blending 0 and 255 at 0.5 gives 0.5^(1/2.2)*255 = 186.07, rounded to
    ''' 186 rather than 128.
    ''' </summary>
    Private Shared Function GammaCombine(v1 As Integer, v2 As Integer, a As Double)
        Const Gamma As Double = 2.2

        Dim v1f As Double = v1 / 255.0
        Dim v2f As Double = v2 / 255.0

        Dim vf As Double = (v1f ^ Gamma) * (1 - a) + (v2f ^ Gamma) * a
        Dim vr As Integer = Int((vf ^ (1 / Gamma) * 255) + 0.5)

        ' Inputs within 0..255 and a clamped weight keep the mix non-negative, so only the upper
        ' bound needs capping.
        Return Math.Min(255, vr)
    End Function

    ''' <summary>
    ''' Converts the animation thresholds to fractions of the value range; with MinValue 0, MaxValue
    ''' 100 and MinThresholdValue 10 the lower cutoff is 0.1.
    ''' </summary>
    Friend Function GradientColor(ByVal Intensity As Single) As Color
        With AnimationInfo
            Return GradientColor(Intensity,
                                 .Colors,
                                 .InvertColor,
                                 (.MinThresholdValue - .MinValue) / (.MaxValue - .MinValue),
                                 (.MaxThresholdValue - .MinValue) / (.MaxValue - .MinValue))
        End With
    End Function

    ''' <summary>
    ''' Intensity is expected in 0..1 and the array must hold at least five colors; index 0 is the
    ''' color for values outside the thresholds.
    ''' </summary>
    Friend Shared Function GradientColor(ByVal Intensity As Single, ByVal _Colors As Color(), InvertColors As Boolean, ByVal MinThresholdValue As Double, ByVal MaxThresholdValue As Double) As Color

        ' Each third of the range blends two neighbouring colors; at Intensity 0.5 the second
        ' segment applies with weight (0.5-0.33)/0.33 = 0.515, and any weight above 1 is clamped
        ' to the end color by ColorCombine.
        Dim Col As Color
        Dim Cols = CType(_Colors.Clone, Color())
        ' The clone keeps the caller's array unchanged; reversing indices 1 to 4 flips the
        ' gradient but leaves the out-of-threshold color at index 0 in place.
        If InvertColors Then Array.Reverse(Cols, 1, 4)

        ' // gradient notes:
        ' // 0-0.33 = grad1
        ' // 0.33-0.67 = grad2
        ' // 0.67-1 = grad3

        ' // factor index notes:
        ' // [0] = initial color
        ' // [1] = interior gradient 1 start
        ' // [2] = interior gradient 2 start
        ' // [3] = interior gradient 3 start
        ' // [4] = end color

        If Intensity < 0.33 Then
            ' // we're in color range 1
            Col = ColorCombine(Cols(1), Cols(2), (Intensity - 0) / 0.33)
        ElseIf Intensity < 0.67 Then
            ' // we're in color range 2
            Col = ColorCombine(Cols(2), Cols(3), (Intensity - 0.33) / 0.33)
        Else
            ' // we're in color range 3
            Col = ColorCombine(Cols(3), Cols(4), (Intensity - 0.67) / 0.33)
        End If

        ' Values outside the thresholds override the gradient; with MinThresholdValue 0.1, an
        ' Intensity of 0.05 returns Cols(0).
        If Intensity < MinThresholdValue Or Intensity > MaxThresholdValue Then Col = Cols(0)
        Return Col
    End Function

    Private Function Invert(clr As Color) As Color
        ' Not on a Byte channel gives 255 minus the value, so R = 10 becomes 245; alpha is reset
        ' to opaque.
        Return Color.FromArgb(Not clr.R, Not clr.G, Not clr.B)
    End Function

    Private Property ActiveFeatureLayer() As FeatureLayer
        Get
            ' TryCast returns Nothing when the selected layer is not a feature layer; the raster
            ' property below works the same way.
            Return TryCast(GISMap.Layers.SelectedLayer, FeatureLayer)
        End Get
        Set(ByVal Value As FeatureLayer)
            ' Reselecting the current layer is skipped so SelectLayer only runs on an actual
            ' change.
            If GISMap.Layers.SelectedLayer Is Value Then Return
            SelectLayer(Value)
        End Set
    End Property

    Private Property ActiveRasterLayer() As RasterLayer
        Get
            Return TryCast(GISMap.Layers.SelectedLayer, RasterLayer)
        End Get
        Set(ByVal Value As RasterLayer)
            If GISMap.Layers.SelectedLayer Is Value Then Return
            SelectLayer(Value)
        End Set
    End Property


    ''' <summary>
    ''' Greedy nearest-neighbour step: among selected features whose ID is not yet in the list,
    ''' finds the one whose centroid is closest to fromCoord and appends its ID, so repeated calls
    ''' build an ordering.
    ''' </summary>
    Private Sub AddClosestIndex(ByVal fromCoord As Coordinate, ByRef lstOrderedFeatures As List(Of String))
        'this function is used to sort points for aggregate watershed analysis
        Dim dClosestDist As Double = Double.MaxValue
        Dim strClosestIDX As String = ""

        For Each myFeature As Feature In ActiveFeatureLayer.Selection.ToFeatureList

            If Not (lstOrderedFeatures.Contains(myFeature.DataRow.Item(IDField(ActiveFeatureLayer)))) Then
                Dim dist As Double = fromCoord.Distance(myFeature.Geometry.Centroid.Coordinates(0))
                If (dist < dClosestDist) Then
                    dClosestDist = dist
                    strClosestIDX = myFeature.DataRow.Item(IDField(ActiveFeatureLayer))
                End If
            End If
        Next

        ' When every selected feature is already listed, strClosestIDX stays empty and an empty
        ' string is appended.
        lstOrderedFeatures.Add(strClosestIDX)
    End Sub

    Friend Function AddLayer(ByVal [FileName] As String,
                             Optional ByVal MapGroup As IMapGroup = Nothing, Optional ByVal SuppressWarnings As Boolean = False) As Boolean
        ' add a layer from a file, return false if file is missing or an error occurs.
        Dim newLayer As IMapLayer = Nothing
        Dim m As Map
        ' Without a group, the layer goes into the map frame at top level.
        If MapGroup Is Nothing Then MapGroup = GISMap.MapFrame

        Try
            ' A missing file returns False without any message.
            If Not My.Computer.FileSystem.FileExists([FileName]) Then
                'File Missing
                Return False
            End If

            m = GISMap
            WriteProgress(String.Format("Loading file: {0}", IO.Path.GetFileName([FileName])))

            newLayer = LayerOpen([FileName])

            If newLayer IsNot Nothing Then

                Dim bReprojectMap As Boolean = False
                ' A layer counts as the WRDB map file only if its name matches WRDBFileName
                ' case-insensitively, it is a feature layer and it has an AvgResult column; such
                ' layers are later reprojected without a prompt.
                Dim bIsWRDBMapFile As Boolean = IO.Path.GetFileNameWithoutExtension([FileName]).Equals(WRDB.Gis.modGIS.WRDBFileName, StringComparison.OrdinalIgnoreCase) AndAlso TypeOf newLayer Is FeatureLayer AndAlso CType(newLayer, FeatureLayer).DataSet.DataTable.Columns.Contains("AvgResult")
                If newLayer.Projection Is Nothing OrElse newLayer.Projection.IsValid = False Then
                    Dim strProj As String = ""
                    If newLayer.Projection IsNot Nothing Then strProj = " (" & newLayer.Projection.ToString() & ")"
                    ' SelectOption returns the chosen option's index; a return of 5 leads to
                    ' returning False without adding the layer, and any unmatched value leaves the
                    ' projection as it was.
                    Select Case frmSelectOption.SelectOption(Me, "No Projection Found or Projection Invalid", $"This file ({IO.Path.GetFileName([FileName])}) has no assigned projection or was found to be invalid{strProj}. What do you want to do?", "&Automatically do this for the remainder of the session", New String() {"&Change the layer projection so that it matches the map", "Assume the coordinates are Latitude/Longitude and assign &WGS84 projection", "Assume the coordinates are &USA Contiguous Albers Equal Area USGS projection"})
                        Case 0
                            'change to match the map
                            newLayer.Projection = m.Projection
                        Case 1
                            'Assume WGS84
                            newLayer.Projection = DotSpatial.Projections.KnownCoordinateSystems.Geographic.World.WGS1984
                        Case 2
                            'assume USA albers
                            newLayer.Projection = DotSpatial.Projections.KnownCoordinateSystems.Projected.NorthAmerica.USAContiguousAlbersEqualAreaConicUSGS
                        Case 5
                            Return False
                    End Select
                    ' The dataset is saved after the prompt, so the projection is written back to
                    ' the source file for feature, raster and image layers.
                    If TypeOf newLayer Is FeatureLayer Then
                        CType(newLayer, FeatureLayer).DataSet.Save()
                    ElseIf TypeOf newLayer Is RasterLayer Then
                        CType(newLayer, RasterLayer).DataSet.Save()
                    ElseIf TypeOf newLayer Is ImageLayer Then
                        CType(newLayer, ImageLayer).DataSet.Save()
                    End If
                End If

                ' Lat/long feature layers are scanned for envelopes outside ±180 and ±90; this
                ' only warns, and the layer still loads.
                If newLayer.LegendText.ToUpper <> "WRDBGRID" AndAlso newLayer.Projection.IsLatLon AndAlso TypeOf newLayer Is FeatureLayer Then
                    Dim blnZoomMap As Boolean = False
                    With CType(newLayer, FeatureLayer).DataSet
                        For Each f In .Features
                            With f.Geometry.EnvelopeInternal
                                If .MinX < -180 OrElse .MaxX > 180 OrElse .MinY < -90 OrElse .MaxY > 90 Then blnZoomMap = True
                            End With
                        Next
                        If blnZoomMap Then WarningMsg("This shape file's projection is indicated as based on latitude and longitude, however some internal coordinates are out of range indicating that the shape file is either corrupted or an incorrect projection has been assigned to it.")
                    End With
                End If

                ' The mismatch prompt appears only when the map has a projection, the layer's
                ' differs and warnings are not suppressed; otherwise the Else below reprojects
                ' silently.
                If ProjectProjection IsNot Nothing AndAlso newLayer.Projection IsNot Nothing AndAlso Not newLayer.Projection.Equals(ProjectProjection) AndAlso Not SuppressWarnings Then

                    If bIsWRDBMapFile = False Then
                        Dim bReproject As Boolean = False
                        Dim strCurrProjection As String = "Nothing"
                        If newLayer.Projection IsNot Nothing Then strCurrProjection = newLayer.Projection.ToString
                        ' The third option is offered only while the map has no layers; IIf
                        ' returns Nothing for it otherwise. Choosing "ignore" (index 1) matches no
                        ' Case and leaves the layer unprojected.
                        Select Case frmSelectOption.SelectOption(Me, "Map Projection Mismatch", "This file (" & IO.Path.GetFileName([FileName]) & ") is using a different projection (" & strCurrProjection & ") than this map (" & ProjectProjection.ToString & "). What do you want to do?", "&Automatically do this for the remainder of the session", New String() {$"&Reproject the file {IIf(TypeOf newLayer Is FeatureLayer, "in memory", "on disk")} so it can be viewed properly (the original file will not be altered)", "&Ignore the projection mismatch and load the layer as-is (the items on the map may be misaligned)", IIf(m.Layers.Count = 0, "&Change the map projection so that it matches the layer (and will be used from now on)", Nothing)})
                            Case 0
                                'reproject file to this map
                                bReproject = True
                            Case 2
                                ' // change the map to match the layer
                                ProjectProjection = newLayer.Projection
                                ' Marks that the map projection changed so the map zooms to its
                                ' full extent once the layer is added.
                                bReprojectMap = True
                            Case 5
                                'cancel
                                m.Layers.Remove(newLayer)
                                Return False
                        End Select

                        If bReproject Then
                            If TypeOf newLayer Is FeatureLayer Then
                                newLayer.Reproject(ProjectProjection)
                            ElseIf TypeOf newLayer Is RasterLayer Then
                                newLayer.Reproject(ProjectProjection)
                            ElseIf TypeOf newLayer Is MapImageLayer Then
                                newLayer.Reproject(ProjectProjection)
                            Else
                                WarningMsg("Invalid layer type encountered.")
                                Return False
                            End If
                        End If
                    Else
                        ' The WRDB map file is always reprojected to the map projection, with no
                        ' prompt.
                        newLayer.Reproject(ProjectProjection)
                    End If

                Else
                    newLayer.Reproject(ProjectProjection)
                End If

                MapGroup.Layers.Add(newLayer)
                ' Selection is disabled on every layer in GISMap.Layers and enabled only on the
                ' new one, so the new layer alone receives selection.
                For Each l As IMapLayer In GISMap.Layers
                    l.SelectionEnabled = False
                Next
                newLayer.SelectionEnabled = True
                SelectLayer(newLayer)
                GISLegend.RefreshNodes()
                GISLegend.ResetScroll()
                GISLegend.Refresh()
                ' The stations layer, matched by legend text, is brought to the map projection,
                ' which matters after the map projection has just been changed.
                For i As Integer = 0 To m.Layers.Count - 1
                    If String.Equals(CType(m.Layers(i), ILegendItem).LegendText, WRDBStationsLayerName, StringComparison.OrdinalIgnoreCase) Then
                        If m.Layers(i).Projection.Equals(ProjectProjection) = False Then m.Layers(i).Reproject(ProjectProjection)
                    End If
                Next
                newLayer.IsVisible = True
                GISLegend.Refresh()
                If bReprojectMap Then m.ZoomToMaxExtent()
            Else
                Return False
            End If

            ' The first layer on an empty map triggers a zoom to its extents.
            If m.Layers.Count = 1 Then
                ZoomExtents()
            End If
            m = Nothing
            Return True
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
            Return False
        Finally
            ' Runs on every exit path, including the early returns and the Catch.
            GISMap.Layers.ResumeEvents()
        End Try

    End Function

    ''' <summary>
    ''' Returns the stored area-of-interest rectangle as is.
    ''' </summary>
    Public Function AOIRectangle() As RectangleF
        Return _AOIRectangle
    End Function

End Class
