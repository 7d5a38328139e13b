' Restores a saved map layout from an INI settings file into a DotSpatial map group, one section
' at a time. LayerLoad reads one section. If the section names no layer file, it either switches
' the basemap or creates a child group and calls itself for the sections Section_1 to Section_N.
' Otherwise it finds the file, adds it as a layer and rebuilds its symbology: feature layers get
' categories from Section_Cat_i sections, raster layers get a color scheme, and image layers are
' left as loaded. It relies on form state shared with the rest of frmGIS: IsCancelled,
' WRDBStationsLayer, WRDBFileName and ProjectProjection.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports WRDB.Data
Imports WRDB.Data.GoogleMap
Imports System.Windows.Forms.MenuStrip
Imports System.Windows.Forms
Imports System.Threading.Tasks.Parallel
Imports WRDB.Data.modCommon
Imports System.Drawing.Drawing2D
Imports ZedGraph
Imports WRDB.Webmap.clsWaterQualityServer
Imports DotSpatial.Serialization
Imports System.Drawing
Imports System.IO

Partial Public Class frmGIS

#Region "      Layers - Loading"

    ''' <summary> Load in Layer Settings from IniFile </summary>
    Friend Sub LayerLoad(ByVal IniFile As clsIniFile, ByVal MapGroup As IMapGroup,
                         ByVal Section As String)
        ' Events are suspended before any Layers.Add below, so adding layers, groups and symbology
        ' does not raise layer-list events one change at a time.
        GISMap.Layers.SuspendEvents()
        ' LayerName is only used as a group's legend text; file layers read LegendText again
        ' further down, with the file name as the default.
        Dim LayerName As String = IniFile.GetKeyText(Section, enumKey.LegendText.ToString, "")
        Dim LayerVisible As Boolean = IniFile.GetKeyText(Section, enumKey.Visible.ToString, True)
        Dim ShapeFilePath As String = "" ' Will contain full path to shape file.
        ' ShapeFile holds the stored absolute path and ShapeFileRel a path relative to the INI
        ' file's folder; a section with neither key is a group or a basemap entry, not a file.
        Dim ShapeFile As String = IniFile.GetKeyText(Section, enumKey.ShapeFile.ToString, "")
        Dim ShapeFileRel As String = IniFile.GetKeyText(Section, enumKey.ShapeFileRelative.ToString, "")
        Dim MapGroupLoc As Integer    'Number of layers in the map group
        Dim NewLayer As IMapLayer = Nothing
        Dim newFeatureLayer As FeatureLayer = Nothing
        Dim newRasterLayer As RasterLayer = Nothing
        Dim newImageLayer As ImageLayer = Nothing

        ' Both keys must be empty for the group/basemap branch; a section with only the relative
        ' path set still goes to the file branch.
        If ShapeFile = "" And
           ShapeFileRel = "" Then
            'No Shape File specified. Must be a map group.

            ' If this is a basemap group, then set the basemap
            'and don't worry about loading any layers.
            Dim CurBasemap As String = IniFile.GetKeyText(Section, enumKey.Basemap.ToString, "")
            ' An empty Basemap key means an ordinary group; a non-empty one only selects the
            ' basemap and ends the method without adding a layer.
            If String.IsNullOrEmpty(CurBasemap) Then
                ' The group is added to the parent before its children are loaded, so the
                ' recursive calls below add their layers into a group that is already in the map.
                NewLayer = New MapGroup
                MapGroup.Layers.Add(NewLayer)
                'Possible bug in Dotspatial, NewLayer.LegendText should already be
                ' set to LayerName, but isn't.
                NewLayer.LegendText = LayerName
                ' NumLayers counts child sections; Val turns missing or non-numeric text into 0,
                ' which loads no children. For example NumLayers=3 under section "Layer_2" loads
                ' "Layer_2_1", "Layer_2_2" and "Layer_2_3".
                MapGroupLoc = CInt(Val(IniFile.GetKeyText(Section, enumKey.NumLayers.ToString, "0")))
                For i As Integer = 1 To MapGroupLoc
                    ' Each nesting level appends another suffix, so a grandchild section is named
                    ' like "Layer_2_1_4".
                    LayerLoad(IniFile, CType(NewLayer, IMapGroup), Section & "_" & CStr(i))
                    ' Checked after each child, so a cancel stops the remaining siblings here,
                    ' while the nested calls stop their own children the same way.
                    If IsCancelled Then Exit For
                Next
            Else
                ' The basemap is not added as a layer; Exit Sub skips everything else in this
                ' section.
                SetBasemap(CurBasemap)
                Exit Sub
            End If

        Else
            'This layer is a layer file.
            WriteProgress(String.Format(
                  "Loading layer from file: {0}", Path.GetFileNameWithoutExtension(ShapeFile)))

            'Test for shape file - first check shape file, then relative path.
            If My.Computer.FileSystem.FileExists(ShapeFile) Then
                ' The stored absolute path wins when that file exists; the two fallbacks below are
                ' only tried when it does not.
                ShapeFilePath = ShapeFile
            Else
                'Not there, try relative path
                Dim TryPath As String = ""
                ' Example: INI file C:\Proj\map.ini and ShapeFileRel "data\rivers.shp" give
                ' C:\Proj\data\rivers.shp.
                TryPath = IO.Path.Combine(Path.GetDirectoryName(IniFile.FileName),
                                          ShapeFileRel)
                If My.Computer.FileSystem.FileExists(TryPath) Then
                    ShapeFilePath = TryPath
                Else
                    'Haven't found the file yet, try just using the filename of
                    'the layer file, but at the same path as the ini file.
                    TryPath = IO.Path.Combine(Path.GetDirectoryName(IniFile.FileName),
                               Path.GetFileName(ShapeFileRel))
                    ' Last try: the bare file name beside the INI file, so with the example above
                    ' C:\Proj\rivers.shp; this finds layers copied into the same folder as the
                    ' settings.
                    If My.Computer.FileSystem.FileExists(TryPath) Then
                        ShapeFilePath = TryPath
                    End If
                End If
            End If
            'If we didn't find a location for the shape file, log a warning
            'and go on.
            If ShapeFilePath = "" Then
                ' The message lists all three locations that were tried, using the same values as
                ' the checks above.
                modCommon.WarningMsg(String.Format(
                     "Unable to find layer file at either {0}, {1}, or {2}; layer " &
                     "will be skipped.", ShapeFile, ShapeFileRel, Path.GetFileName(ShapeFileRel)),
                                     Caption:="WRDB Warning")
                ' A missing file skips only this section; the parent group and sibling sections
                ' keep loading.
                Exit Sub
            End If

            'Add the layer to the map group.
            NewLayer = MapGroup.Layers.Add(ShapeFilePath)
            ' pLayer refers to the same layer as NewLayer and is used for the legend text and
            ' visibility that every layer type receives.
            Dim pLayer As IMapLayer = NewLayer
            ' pLegend stays Nothing for raster and image layers; it is only used in the
            ' FeatureLayer branch further down.
            Dim pLegend As IFeatureScheme = Nothing
            ' Cloned from the freshly added layer's selection symbolizer; the one clone is later
            ' given to every category of this layer.
            Dim aSelectionSymbolizer As IFeatureSymbolizer = Nothing
            ' LayerType picks the branch; a type not listed here keeps whatever the layer had when
            ' it was added.
            Select Case LayerType(NewLayer)
                Case enumLayerType.Line, enumLayerType.Polygon,
                     enumLayerType.Point
                    newFeatureLayer = CType(NewLayer, FeatureLayer)
                    ' ShapeFilePath is replaced with the file name the dataset reports, which
                    ' becomes the default legend text below.
                    ShapeFilePath = newFeatureLayer.DataSet.Filename
                    ' When a WRDB stations layer already exists and this file's base name matches
                    ' WRDBFileName ignoring case (e.g. "Stations.shp" against "STATIONS"), the
                    ' just-added layer is removed and the section is dropped.
                    If (WRDBStationsLayer IsNot Nothing) AndAlso
                       Path.GetFileNameWithoutExtension(
                       ShapeFilePath).ToUpper = WRDBFileName.ToUpper Then
                        'Do not add a duplicate WRDB stations layer.
                        MapGroup.Layers.Remove(NewLayer)
                        Exit Sub
                    End If
                    'NOTE: Symbolizer is controlled by saving the legend
                    'items as a "LineScheme", "PointScheme", etc.
                    pLegend = newFeatureLayer.Symbology
                    'Get aSelectionSymbolizer here and clone it.
                    aSelectionSymbolizer =
                        CType(CType(newFeatureLayer.SelectionSymbolizer, ICloneable).Clone(),
                        IFeatureSymbolizer)

                    ' The scheme read from the layer above is replaced by an empty scheme of the
                    ' matching geometry, so only categories from the INI file, or the single
                    ' default one, end up on the layer.
                    Select Case LayerType(NewLayer)
                        Case enumLayerType.Line
                            ' NewLayer is a line
                            pLegend = New LineScheme
                        Case enumLayerType.Point
                            pLegend = New PointScheme
                        Case enumLayerType.Polygon
                            pLegend = New PolygonScheme
                    End Select
                    ' Later code casts NewLayer again rather than using this variable.
                    newFeatureLayer = Nothing

                Case enumLayerType.Raster
                    ' Raster symbology is rebuilt from the INI keys in the raster branch further
                    ' down.
                    newRasterLayer = CType(NewLayer, RasterLayer)
                    ShapeFilePath = newRasterLayer.DataSet.Filename
                    Dim pLegendItem As LegendItem = CType(newRasterLayer.Symbolizer, LegendItem)
                    'NOTE: Symbolizer is controlled by saving the legend
                    'items in the layer file.
                Case enumLayerType.Image
                    ' Image layers keep the symbolizer they were loaded with; nothing later in
                    ' this method changes it.
                    newImageLayer = CType(NewLayer, ImageLayer)
                    ShapeFilePath = newImageLayer.DataSet.Filename
                    Dim pLegendItem As LegendItem = CType(newImageLayer.Symbolizer, LegendItem)
                    'NOTE: Symbolizer is controlled by saving the legend
                    'items in the layer file.
            End Select

            'Set other parameters of the layer.
            pLayer.LegendText = IniFile.GetKeyText(Section, enumKey.LegendText.ToString,
                                                   Path.GetFileNameWithoutExtension(ShapeFilePath))
            ' Visible defaults to True, and the key text is converted implicitly to Boolean.
            pLayer.IsVisible = IniFile.GetKeyText(Section, enumKey.Visible.ToString, True)

            If TypeOf (NewLayer) Is FeatureLayer Then
                ' Feature layers are reprojected to the project's projection before their
                ' symbology is built.
                CType(NewLayer, IReproject).Reproject(ProjectProjection)
                With pLegend
                    ' The scheme is cleared first so the categories added in the loop are its only
                    ' ones.
                    .ClearCategories()
                    .LegendText = IniFile.GetKeyText(
                     Section, enumKey.ThemeLegendText.ToString, "")
                    ' AppearsInLegend defaults to True, so sections without the key still show the
                    ' scheme in the legend.
                    .AppearsInLegend = CType(
                     IniFile.GetKeyText(
                      Section, enumKey.AppearsInLegend.ToString, True),
                     Boolean)

                    Dim NumCats As Integer = CInt(IniFile.GetKeyText(
                                                  Section, enumKey.NumCategories.ToString, "0"))
                    Dim curFeatureCategory As FeatureCategory = Nothing
                    Dim SingleCategory As Boolean = False
                    ' With no NumCategories key the loop runs once and reads its keys from the
                    ' layer section itself instead of a _Cat_ section.
                    If NumCats = 0 Then
                        'There is no symbology info in this layer. Just leave the
                        'default symbology.
                        SingleCategory = True
                        NumCats = 1
                    End If
                    For i As Integer = 1 To NumCats
                        ' Example: Section "Layer_3" and i=2 give "Layer_3_Cat_2".
                        Dim catSection As String = Section & "_Cat_" & i
                        If SingleCategory Then catSection = Section
                        Select Case LayerType(NewLayer)
                            Case enumLayerType.Line
                                ' Width defaults to 1. Colors are stored as Win32 integers in
                                ' 0x00BBGGRR order, so 255 is red and the default 0 is black.
                                Dim lineStroke = New SimpleStroke(CType(IniFile.GetKeyText(
                                    catSection, enumKey.LineWidth.ToString, 1),
                                                                Double),
                                ColorTranslator.FromWin32(
                                CInt(Val(IniFile.GetKeyText(
                                    catSection, enumKey.LineColor.ToString, 0)))))
                                ' LineStipple is cast straight to DashStyle, so the stored integer
                                ' must be a DashStyle value; the default 0 is Solid.
                                lineStroke.DashStyle = CType(IniFile.GetKeyText(
                                    catSection, enumKey.LineStipple.ToString, 0), System.Drawing.Drawing2D.DashStyle)
                                Dim lineSymbol = New LineSymbolizer
                                With lineSymbol
                                    ' The new symbolizer's strokes are cleared so this category
                                    ' draws only the one stroke read from the INI file.
                                    .Strokes.Clear()
                                    .Strokes.Add(lineStroke)
                                End With
                                ' Line categories default to empty legend text, while polygon and
                                ' point categories default to "Unknown".
                                curFeatureCategory = New LineCategory(lineSymbol)
                                With curFeatureCategory
                                    .FilterExpression = IniFile.GetKeyText(
                                                                           catSection, enumKey.FilterExpression.ToString, "")
                                    .LegendText = IniFile.GetKeyText(
                                                                     catSection, enumKey.LegendText.ToString, "")
                                    .LegendItemVisible = CType(IniFile.GetKeyText(
                                                                                  catSection, enumKey.LegendItemVisible.ToString, True), Boolean)
                                End With
                            Case enumLayerType.Polygon
                                ' Outline color, width and dash are read from the layer section,
                                ' not catSection, so every polygon category of a layer gets the
                                ' same outline.
                                Dim polygonStroke = New SimpleStroke
                                With polygonStroke
                                    .Color =
                                    ColorTranslator.FromWin32(
                                        CInt(Val(IniFile.GetKeyText(
                                            Section, enumKey.LineColor.ToString, 0))))
                                    .Width = CType(
                                        IniFile.GetKeyText(
                                        Section, enumKey.LineWidth.ToString, "0"), Double)
                                    .DashStyle =
                                        CInt(
                                            Val(IniFile.GetKeyText(Section, enumKey.LineStipple.ToString, 0)))
                                End With
                                Dim PolygonOutline = New LineSymbolizer
                                PolygonOutline.Strokes.Add(polygonStroke)
                                ' PatternType selects Gradient, Simple or Hatch; any other text
                                ' leaves pPoly Nothing, and the symbolizer then keeps its own
                                ' default pattern.
                                Dim sPatternType As String = IniFile.GetKeyText(catSection, enumKey.PatternType.ToString, "Simple")
                                Dim pPoly As IPattern = Nothing
                                Select Case sPatternType
                                    Case "Gradient"
                                        pPoly = New GradientPattern
                                        With CType(pPoly, GradientPattern)
                                            .GradientType =
                                                CType(
                                                 IniFile.GetKeyText(catSection, enumKey.GradientType.ToString, 0), GradientType)
                                            .Angle =
                                                CType(
                                                 IniFile.GetKeyText(catSection, enumKey.GradientAngle.ToString, 0), Double)
                                            ' Colors and positions are stored as numbered keys
                                            ' from 1. For example NumColors=2 reads FillColor_1,
                                            ' FillColor_2, Position_1 and Position_2 into array
                                            ' slots 0 and 1; with 0 both arrays are empty.
                                            Dim NumColors As Integer =
                                                CInt(IniFile.GetKeyText(catSection, enumKey.NumGradientColors.ToString, 0))
                                            .Colors = New Color(NumColors - 1) {}
                                            .Positions = New Single(NumColors - 1) {}
                                            For j As Integer = 0 To NumColors - 1
                                                Dim current = ColorTranslator.FromWin32(
                                                    CInt(Val(IniFile.GetKeyText(catSection,
                                                                                enumKey.FillColor.ToString & "_" & (j + 1), 0))))
                                                Dim currentPos =
                                                    CSng(IniFile.GetKeyText(catSection,
                                                                            enumKey.Position.ToString & "_" & (j + 1), 0))
                                                .Colors(j) = current
                                                .Positions(j) = currentPos
                                            Next
                                            .UseOutline =
                                                CType(
                                                 IniFile.GetKeyText(catSection, enumKey.UseOutline.ToString, True), Boolean)
                                            ' All three pattern types share the one PolygonOutline
                                            ' built above, so each category's outline is drawn
                                            ' with the layer-level stroke.
                                            .Outline = PolygonOutline
                                        End With
                                    Case "Simple"
                                        pPoly = New SimplePattern(
                                            ColorTranslator.FromWin32(
                                             CInt(Val(IniFile.GetKeyText(catSection,
                                                                         enumKey.FillColor.ToString, 0)))))
                                        With CType(pPoly, SimplePattern)
                                            ' Opacity defaults to 1.0, which is fully opaque.
                                            .Opacity =
                                                CType(
                                                 IniFile.GetKeyText(catSection, enumKey.Opacity.ToString, 1.0), Single)
                                            .UseOutline =
                                                CType(
                                                 IniFile.GetKeyText(catSection, enumKey.UseOutline.ToString, True), Boolean)
                                            .Outline = PolygonOutline
                                        End With
                                    Case "Hatch"
                                        pPoly = New HatchPattern
                                        With CType(pPoly, HatchPattern)
                                            .HatchStyle =
                                                CType(
                                                 IniFile.GetKeyText(catSection, enumKey.HatchStyle.ToString, 5), HatchStyle)
                                            .ForeColor =
                                                ColorTranslator.FromWin32(
                                                 CInt(Val(IniFile.GetKeyText(catSection,
                                                                             enumKey.ForeColor.ToString, 0))))
                                            .BackColor =
                                                ColorTranslator.FromWin32(
                                                 CInt(Val(IniFile.GetKeyText(catSection,
                                                                             enumKey.BackColor.ToString, 0))))
                                            ' Hatch patterns reuse the Opacity key, applying it to
                                            ' the foreground color only.
                                            .ForeColorOpacity =
                                                CType(
                                                 IniFile.GetKeyText(catSection, enumKey.Opacity.ToString, 1.0), Single)
                                            .UseOutline =
                                                CType(
                                                 IniFile.GetKeyText(catSection, enumKey.UseOutline.ToString, True), Boolean)
                                            .Outline = PolygonOutline
                                        End With
                                End Select
                                Dim polygonSymbol = New PolygonSymbolizer
                                ' The default patterns are replaced only when a recognized
                                ' PatternType produced one.
                                If pPoly IsNot Nothing Then
                                    polygonSymbol.Patterns.Clear()
                                    polygonSymbol.Patterns.Add(pPoly)
                                End If

                                curFeatureCategory = New PolygonCategory(polygonSymbol)
                                With curFeatureCategory
                                    .FilterExpression = IniFile.GetKeyText(catSection, enumKey.FilterExpression.ToString, "")
                                    .LegendText = IniFile.GetKeyText(catSection, enumKey.LegendText.ToString, "Unknown")
                                    .LegendItemVisible = CType(IniFile.GetKeyText(catSection, enumKey.LegendItemVisible.ToString, True), Boolean)
                                End With
                            Case enumLayerType.Point
                                ' PointShape is cast straight to the DotSpatial PointShape enum,
                                ' so the stored integer must be one of its values.
                                Dim pointSym =
                                    CType(IniFile.GetKeyText(catSection,
                                                             enumKey.PointShape.ToString, 1), DotSpatial.Symbology.PointShape)
                                ' Val returns a Double and turns non-numeric text into 0; the size
                                ' defaults to 12.
                                Dim pointSize = Val(IniFile.GetKeyText(catSection,
                                                                       enumKey.PointSize.ToString, "12"))
                                Dim pointColor =
                                    ColorTranslator.FromWin32(
                                        CInt(Val(IniFile.GetKeyText(
                                            catSection,
                                            enumKey.PointColor.ToString, 0))))
                                ' UseOutline defaults to "True" and is converted with CType, so
                                ' the key text must be a Boolean string such as True or False.
                                Dim usePointOutline =
                                    CType(
                                     IniFile.GetKeyText(catSection, enumKey.UseOutline.ToString, "True"),
                                     Boolean)
                                Dim pointOutlineColor =
                                    ColorTranslator.FromWin32(
                                        CInt(Val(IniFile.GetKeyText(
                                            catSection,
                                            enumKey.OutlineColor.ToString, 0))))
                                ' Angle defaults to 90, parsed with Val like the size.
                                Dim pointAngle =
                                    Val(IniFile.GetKeyText(catSection,
                                                           enumKey.PointAngle.ToString, "90"))
                                Dim symbol As New SimpleSymbol(
                                    pointColor, pointSym, pointSize) With {
                                    .UseOutline = usePointOutline,
                                    .OutlineColor = pointOutlineColor,
                                    .Angle = pointAngle
                                }
                                curFeatureCategory = New PointCategory(New PointSymbolizer(symbol))
                                With curFeatureCategory
                                    .FilterExpression =
                                    IniFile.GetKeyText(catSection,
                                                       enumKey.FilterExpression.ToString, "")
                                    .LegendText =
                                    IniFile.GetKeyText(catSection,
                                                       enumKey.LegendText.ToString, "Unknown")
                                    .LegendItemVisible =
                                        IniFile.GetKeyText(catSection,
                                                           enumKey.LegendItemVisible.ToString, True)
                                End With
                                'Test the filter expression; skip the category if it fails.
                                Try
                                    ' DataTable.Select throws on bad filter syntax or unknown
                                    ' column names. Only point categories are tested this way;
                                    ' line and polygon categories are added with their filter
                                    ' unchecked.
                                    CType(NewLayer, FeatureLayer).DataSet.DataTable.Select(curFeatureCategory.FilterExpression)
                                Catch ex As Exception
                                    ' A filter that DataTable.Select rejects skips only this
                                    ' category, with a warning. The other categories are still
                                    ' loaded and applied.
                                    modCommon.WarningMsg(
                                        String.Format(
                                            "Unable to apply category filter '{0}' for layer {1}; category will be skipped.",
                                            curFeatureCategory.FilterExpression, NewLayer.LegendText),
                                        Caption:="WRDB Warning")
                                    ' Continue For skips the two lines after End Select, so the
                                    ' failed category is neither given the selection symbolizer
                                    ' nor added to the scheme.
                                    Continue For
                                End Try
                        End Select
                        ' Every category gets the same cloned selection symbolizer object, so
                        ' selected features look the same whatever their category.
                        curFeatureCategory.SelectionSymbolizer = aSelectionSymbolizer
                        ' Categories are added in key order _Cat_1, _Cat_2 and onward, which sets
                        ' their order in the scheme.
                        pLegend.AddCategory(curFeatureCategory)
                    Next
                End With

                Dim newFeatureLayer3 = CType(NewLayer, FeatureLayer)
                Try
                    ' The scheme is assigned only after all categories are built; a failure is
                    ' reported, and loading carries on with the layer still in the map.
                    newFeatureLayer3.Symbology = pLegend
                Catch ex As Exception
                    modCommon.WarningMsg(
                        String.Format(
                            "Unable to set symbology for layer {0}.", NewLayer.LegendText),
                        Caption:="WRDB Warning")
                End Try
            ElseIf LayerType(NewLayer) = enumLayerType.Raster Then
                ' The raster symbolizer is built for this layer and gets the color scheme and
                ' no-data color before the bitmap is redrawn.
                Dim mySymbolizer = New RasterSymbolizer(CType(NewLayer, IRasterLayer))
                Dim ColorScheme = New ColorScheme
                ' This overwrites the legend text set earlier, with "" rather than the file name
                ' as the default, so a raster section without LegendText ends up with empty legend
                ' text.
                pLayer.LegendText = IniFile.GetKeyText(Section, enumKey.LegendText.ToString, "")
                ' For rasters, AppearsInLegend controls the layer's own legend item rather than a
                ' scheme.
                pLayer.LegendItemVisible = CType(IniFile.GetKeyText(Section, enumKey.AppearsInLegend.ToString, True), Boolean)
                Dim NumCats As Integer = CInt(IniFile.GetKeyText(Section, enumKey.NumCategories.ToString, "0"))
                For i As Integer = 1 To NumCats
                    Dim catSection As String = Section & "_Cat_" & i
                    ' Each category covers MinValue to MaxValue (defaults 0 and 100), shaded from
                    ' LowColor to HighColor; a NumCategories of 0 leaves the scheme empty.
                    Dim aCategory = New ColorCategory(CType(IniFile.GetKeyText(catSection, enumKey.MinValue.ToString, 0), Double?),
                                                      CType(IniFile.GetKeyText(catSection, enumKey.MaxValue.ToString, 100), Double?),
                                                      ColorTranslator.FromWin32(CInt(IniFile.GetKeyText(catSection, enumKey.LowColor.ToString, 0))),
                                                      ColorTranslator.FromWin32(CInt(IniFile.GetKeyText(catSection, enumKey.HighColor.ToString, 0))))
                    With aCategory
                        .LegendText = IniFile.GetKeyText(
                                        catSection, enumKey.LegendText.ToString, "")
                    End With
                    ColorScheme.AddCategory(aCategory)
                Next
                ' The scheme is attached only after all categories have been added.
                mySymbolizer.Scheme = ColorScheme
                With mySymbolizer
                    ' NoDataColor defaults to 0, which is black as a Win32 color.
                    .NoDataColor = ColorTranslator.FromWin32(CInt(IniFile.GetKeyText(Section, enumKey.NoDataColor.ToString, 0)))
                End With
                With CType(NewLayer, RasterLayer)
                    .Symbolizer = mySymbolizer
                    ' WriteBitmap must follow the symbolizer assignment so the raster image is
                    ' regenerated with the new scheme and no-data color.
                    .WriteBitmap()
                End With
            ElseIf LayerType(NewLayer) = enumLayerType.Image Then
                'Do nothing for image layers
            End If
            ' Only the local reference is cleared; the layer itself stays in the map group.
            pLayer = Nothing
        End If

    End Sub

#End Region

End Class
