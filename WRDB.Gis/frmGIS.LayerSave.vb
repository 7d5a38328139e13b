' Saves one map layer's display settings into a named section of an INI file, recursing through
' layer groups. Every supported layer first gets its legend text and visibility. Groups then write
' a child count and save each child under a numbered sub-section. Point, line, polygon, raster and
' image layers record their data file name and symbolizer, and a file-less "Online Basemap" image
' layer instead records the checked basemap menu entry and stops. When a file name exists, the
' absolute and relative paths are written, followed by per-category styling in "_Cat_n" sections.
' Colors are stored as Win32 integers through ColorTranslator.
Imports System.ComponentModel.Design
Imports DotSpatial.Analysis
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports WRDB.Data
Imports WRDB.Graph
Imports ZedGraph

Imports WRDB.Data.modCommon
Imports DotSpatial.Serialization
Imports WRDB.Controls
Imports System.Data.Common
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Drawing2D

Imports WRDB.Gis.modGIS

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes keys for Layer into Section of IniFile and calls itself once for each child of a
    ''' group, so a whole layer tree is written by one call on the top layer.
    ''' </summary>
    Friend Sub LayerSave(ByVal IniFile As clsIniFile, ByVal Layer As IMapLayer, ByVal Section As String)

        ' These stay empty or Nothing unless a type branch below fills them; an empty
        ' ShapeFilename makes the path and symbology block further down do nothing.
        Dim LayerName As String = ""
        Dim ShapeFilename As String = ""
        Dim Symbolizer As ILegendItem = Nothing
        Dim Scheme As IFeatureScheme = Nothing

        ' Any layer type outside this list writes no keys at all.
        Select Case LayerType(Layer)
            Case enumLayerType.Point, enumLayerType.Line, enumLayerType.Polygon, enumLayerType.Raster, enumLayerType.Image, enumLayerType.Group
                ' Written for every listed type, groups included, before any type-specific keys.
                IniFile.SetKeyText(Section, enumKey.LegendText.ToString, Layer.LegendText, "alwayscreate")
                IniFile.SetKeyText(Section, enumKey.Visible.ToString, Layer.IsVisible.ToString, "alwayscreate")
                Select Case LayerType(Layer)
                    Case enumLayerType.Group
                        Dim LayerGroup As MapGroup = CType(Layer, MapGroup)
                        ' The count equals the number of numbered child sections produced by the
                        ' loop below.
                        IniFile.SetKeyText(Section, enumKey.NumLayers.ToString, LayerGroup.GetLayers.Count, "alwayscreate")
                        For i As Integer = 0 To LayerGroup.GetLayers.Count - 1
                            ' "+" binds tighter than "&", so with Section "Layer3" and i = 0 the
                            ' child section is "Layer3_1"; a child of that group would become
                            ' "Layer3_1_1".
                            LayerSave(IniFile, LayerGroup.GetLayers(i), Section & "_" & i + 1)
                        Next
                        LayerGroup = Nothing
                    Case enumLayerType.Point
                        ' The point, line and polygon branches are identical: each keeps the
                        ' feature scheme, which only the feature category loop below reads.
                        Dim fLayer As FeatureLayer = CType(Layer, FeatureLayer)
                        ShapeFilename = fLayer.DataSet.Filename
                        Symbolizer = fLayer.Symbolizer
                        Scheme = fLayer.Symbology
                    Case enumLayerType.Line
                        Dim fLayer As FeatureLayer = CType(Layer, FeatureLayer)
                        ShapeFilename = fLayer.DataSet.Filename
                        Symbolizer = fLayer.Symbolizer
                        Scheme = fLayer.Symbology
                    Case enumLayerType.Polygon
                        Dim fLayer As FeatureLayer = CType(Layer, FeatureLayer)
                        ShapeFilename = fLayer.DataSet.Filename
                        Symbolizer = fLayer.Symbolizer
                        Scheme = fLayer.Symbology
                    Case enumLayerType.Raster
                        ' Raster layers leave Scheme as Nothing; their categories come from the
                        ' raster symbolizer instead.
                        Dim fLayer As RasterLayer = CType(Layer, RasterLayer)
                        ShapeFilename = fLayer.DataSet.Filename
                        Symbolizer = fLayer.Symbolizer
                    Case enumLayerType.Image
                        Dim fLayer As ImageLayer = CType(Layer, ImageLayer)
                        ShapeFilename = fLayer.DataSet.Filename
                        Symbolizer = fLayer.Symbolizer
                        ' A layer with no file and this legend text is treated as the online
                        ' basemap; only the text of the first checked menu item is saved, and if
                        ' none is checked no Basemap key is written.
                        If String.IsNullOrEmpty(ShapeFilename) AndAlso Layer.LegendText = "Online Basemap" Then
                            For Each item As System.Windows.Forms.ToolStripItem In mnuLayerBasemap.DropDownItems
                                If TypeOf item Is ToolStripMenuItem AndAlso CType(item, ToolStripMenuItem).Checked Then
                                    IniFile.SetKeyText(Section, enumKey.Basemap.ToString, item.Text, "alwayscreate")
                                    Exit For
                                End If
                            Next
                            ' Leaving here skips the path and symbology keys, so the basemap
                            ' section holds only legend text, visibility and Basemap.
                            Exit Sub
                        End If
                End Select

                ' Groups are excluded by their legend type, and layers without a file name keep
                ' only the two common keys written above.
                If Layer.LegendType <> LegendType.Group AndAlso Not String.IsNullOrEmpty(ShapeFilename) Then
                    IniFile.SetKeyText(Section, enumKey.ShapeFile.ToString, ShapeFilename, "alwayscreate")
                    ' The second path is relative to the folder that holds the INI file, computed
                    ' by GetRelativePath from that folder and the absolute file name.
                    IniFile.SetKeyText(Section, enumKey.ShapeFileRelative.ToString, GetRelativePath(System.IO.Path.GetDirectoryName(IniFile.FileName), ShapeFilename), "alwayscreate")

                    ' The feature branch reads Scheme, which was set only for point, line and
                    ' polygon layers.
                    If TypeOf Layer Is FeatureLayer Then
                        'Feature Types
                        With Scheme
                            IniFile.SetKeyText(Section, enumKey.ThemeLegendText.ToString, .LegendText, "alwayscreate")
                            IniFile.SetKeyText(Section, enumKey.AppearsInLegend.ToString, .AppearsInLegend, "alwayscreate")
                            ' NumCategories matches the number of "_Cat_n" sections written by the
                            ' loop, which numbers categories from 1.
                            IniFile.SetKeyText(Section, enumKey.NumCategories.ToString, .NumCategories, "alwayscreate")

                            Dim Index As Integer = 0
                            For Each Category1 As FeatureCategory In .GetCategories
                                Index = Index + 1
                                ' With Section "Layer3", the first category is written to
                                ' "Layer3_Cat_1", a prefix distinct from the "_1" sections used
                                ' for group children.
                                Dim CatSection As String = Section & "_Cat_" & Index
                                With Category1
                                    IniFile.SetKeyText(CatSection, enumKey.FilterExpression.ToString, .FilterExpression, "alwayscreate")
                                    IniFile.SetKeyText(CatSection, enumKey.LegendText.ToString, .LegendText, "alwayscreate")
                                    IniFile.SetKeyText(CatSection, enumKey.LegendItemVisible.ToString, .LegendItemVisible, "alwayscreate")

                                    If TypeOf Layer Is MapLineLayer Then
                                        'Polyline
                                        Dim tSymbolizer As LineSymbolizer = CType(.Symbolizer, LineSymbolizer)
                                        ' ToWin32 packs red, green and blue into one integer with
                                        ' red lowest and drops alpha, so pure red is stored as 255
                                        ' and pure blue as 16711680.
                                        IniFile.SetKeyText(CatSection, enumKey.LineColor.ToString, Drawing.ColorTranslator.ToWin32(tSymbolizer.GetFillColor), "alwayscreate")
                                        IniFile.SetKeyText(CatSection, enumKey.LineWidth.ToString, tSymbolizer.GetWidth.ToString, "alwayscreate")
                                        ' The dash style is saved only when the first stroke is a
                                        ' SimpleStroke; otherwise the DashStyle key is left
                                        ' unwritten for this category.
                                        If tSymbolizer.Strokes.Count > 0 AndAlso TypeOf tSymbolizer.Strokes(0) Is SimpleStroke Then
                                            IniFile.SetKeyText(CatSection, enumKey.DashStyle.ToString, CInt(CType(tSymbolizer.Strokes(0), SimpleStroke).DashStyle), "alwayscreate")
                                        End If
                                        tSymbolizer = Nothing
                                    ElseIf TypeOf Layer Is MapPolygonLayer Then
                                        'Polygon Color/Outline
                                        Dim tSymbolizer As PolygonSymbolizer = CType(.Symbolizer, PolygonSymbolizer)
                                        IniFile.SetKeyText(CatSection, enumKey.LineColor.ToString, Drawing.ColorTranslator.ToWin32(tSymbolizer.OutlineSymbolizer.GetFillColor), "alwayscreate")
                                        IniFile.SetKeyText(CatSection, enumKey.LineWidth.ToString, tSymbolizer.OutlineSymbolizer.GetWidth.ToString, "alwayscreate")
                                        ' The dash style is read by building a pen from the first
                                        ' outline stroke at the outline width; Strokes(0) is
                                        ' indexed without a count check, so the outline needs at
                                        ' least one stroke.
                                        IniFile.SetKeyText(CatSection, enumKey.DashStyle.ToString, CInt(tSymbolizer.OutlineSymbolizer.Strokes(0).ToPen(tSymbolizer.OutlineSymbolizer.GetWidth).DashStyle), "alwayscreate")

                                        'Polygon Fill
                                        If tSymbolizer.Patterns.Count > 0 Then
                                            ' Only the first fill pattern is saved, and
                                            ' PatternType records which set of keys follows so the
                                            ' three kinds can be told apart.
                                            If TypeOf tSymbolizer.Patterns(0) Is GradientPattern Then
                                                IniFile.SetKeyText(CatSection, enumKey.PatternType.ToString, "Gradient", "alwayscreate")
                                                Dim tPattern As GradientPattern = CType(tSymbolizer.Patterns(0), GradientPattern)
                                                IniFile.SetKeyText(CatSection, enumKey.GradientType.ToString, CInt(tPattern.GradientType), "alwayscreate")
                                                IniFile.SetKeyText(CatSection, enumKey.GradientAngle.ToString, tPattern.Angle, "alwayscreate")
                                                IniFile.SetKeyText(CatSection, enumKey.NumGradientColors.ToString, tPattern.Colors.Count, "alwayscreate")
                                                ' Each color is paired with the position at the same
                                                ' index, giving FillColor_1, Position_1,
                                                ' FillColor_2, Position_2 for two colors; Positions
                                                ' must hold at least as many entries as Colors.
                                                For cnt = 0 To tPattern.Colors.Count - 1
                                                    IniFile.SetKeyText(CatSection, enumKey.FillColor.ToString & "_" & cnt + 1, Drawing.ColorTranslator.ToWin32(tPattern.Colors(cnt)), "alwayscreate")
                                                    IniFile.SetKeyText(CatSection, enumKey.Position.ToString & "_" & cnt + 1, tPattern.Positions(cnt), "alwayscreate")
                                                Next
                                                IniFile.SetKeyText(CatSection, enumKey.UseOutline.ToString, tPattern.UseOutline, "alwayscreate")
                                                tPattern = Nothing
                                            ElseIf TypeOf tSymbolizer.Patterns(0) Is SimplePattern Then
                                                IniFile.SetKeyText(CatSection, enumKey.PatternType.ToString, "Simple", "alwayscreate")
                                                Dim tPattern As SimplePattern = CType(tSymbolizer.Patterns(0), SimplePattern)
                                                IniFile.SetKeyText(CatSection, enumKey.FillColor.ToString, Drawing.ColorTranslator.ToWin32(tPattern.FillColor), "alwayscreate")
                                                ' Simple patterns store their own opacity; the hatch
                                                ' branch reuses this Opacity key for its fore-color
                                                ' opacity.
                                                IniFile.SetKeyText(CatSection, enumKey.Opacity.ToString, tPattern.Opacity, "alwayscreate")
                                                IniFile.SetKeyText(CatSection, enumKey.UseOutline.ToString, tPattern.UseOutline, "alwayscreate")
                                                tPattern = Nothing
                                            ElseIf TypeOf tSymbolizer.Patterns(0) Is HatchPattern Then
                                                IniFile.SetKeyText(CatSection, enumKey.PatternType.ToString, "Hatch", "alwayscreate")
                                                Dim tPattern As HatchPattern = CType(tSymbolizer.Patterns(0), HatchPattern)
                                                IniFile.SetKeyText(CatSection, enumKey.HatchStyle.ToString, CInt(tPattern.HatchStyle), "alwayscreate")
                                                IniFile.SetKeyText(CatSection, enumKey.ForeColor.ToString, Drawing.ColorTranslator.ToWin32(tPattern.ForeColor), "alwayscreate")
                                                IniFile.SetKeyText(CatSection, enumKey.BackColor.ToString, Drawing.ColorTranslator.ToWin32(tPattern.BackColor), "alwayscreate")
                                                ' Only the fore-color opacity is kept; the back
                                                ' color is saved without an opacity of its own.
                                                IniFile.SetKeyText(CatSection, enumKey.Opacity.ToString, tPattern.ForeColorOpacity, "alwayscreate")
                                                IniFile.SetKeyText(CatSection, enumKey.UseOutline.ToString, tPattern.UseOutline, "alwayscreate")
                                                tPattern = Nothing
                                            End If
                                        End If
                                        tSymbolizer = Nothing
                                    ElseIf TypeOf Layer Is MapPointLayer Then
                                        'PointSymbol
                                        Dim tSymbolizer As PointSymbolizer = CType(.Symbolizer, PointSymbolizer)
                                        With tSymbolizer
                                            ' Point styling is written only when the first symbol
                                            ' is a SimpleSymbol; other symbol kinds leave the
                                            ' category with just its filter, legend text and
                                            ' visibility keys.
                                            If .Symbols.Count > 0 AndAlso TypeOf .Symbols(0) Is SimpleSymbol Then
                                                Dim tSymbol1 As SimpleSymbol = CType(tSymbolizer.Symbols(0), SimpleSymbol)
                                                IniFile.SetKeyText(CatSection, enumKey.PointShape.ToString, CInt(tSymbol1.PointShape), "alwayscreate")
                                                IniFile.SetKeyText(CatSection, enumKey.PointColor.ToString, Drawing.ColorTranslator.ToWin32(tSymbol1.Color), "alwayscreate")
                                                ' Only the symbol width is stored; the height is not
                                                ' written.
                                                IniFile.SetKeyText(CatSection, enumKey.PointSize.ToString, tSymbol1.Size.Width, "alwayscreate")
                                                IniFile.SetKeyText(CatSection, enumKey.OutlineColor.ToString, Drawing.ColorTranslator.ToWin32(tSymbol1.OutlineColor), "alwayscreate")
                                                IniFile.SetKeyText(CatSection, enumKey.UseOutline.ToString, tSymbol1.UseOutline, "alwayscreate")
                                                IniFile.SetKeyText(CatSection, enumKey.PointAngle.ToString, tSymbol1.Angle.ToString, "alwayscreate")
                                                tSymbol1 = Nothing
                                            End If
                                        End With
                                    End If
                                End With

                            Next
                        End With
                    ElseIf TypeOf Layer Is RasterLayer Then
                        ' Raster settings need the symbolizer captured in the raster branch above;
                        ' without one only the path keys are written.
                        If Symbolizer IsNot Nothing Then
                            With CType(Symbolizer, RasterSymbolizer)
                                ' The raster AppearsInLegend key comes from the symbolizer's
                                ' LegendItemVisible, unlike the feature case, which reads
                                ' AppearsInLegend from the scheme.
                                IniFile.SetKeyText(Section, enumKey.AppearsInLegend.ToString, .LegendItemVisible, "alwayscreate")
                                IniFile.SetKeyText(Section, enumKey.NumCategories.ToString, .Scheme.Categories.Count, "alwayscreate")
                                IniFile.SetKeyText(Section, enumKey.ThemeLegendText.ToString, .LegendText, "alwayscreate")
                                Dim Index As Integer = 0
                                For Each Category1 As ColorCategory In .Scheme.Categories
                                    Index = Index + 1
                                    Dim CatSection As String = Section & "_Cat_" & Index
                                    With Category1
                                        ' Minimum and Maximum are read through Value, so every
                                        ' category must have both bounds set for the save to
                                        ' complete.
                                        IniFile.SetKeyText(CatSection, enumKey.MinValue.ToString, .Minimum.Value, "alwayscreate")
                                        IniFile.SetKeyText(CatSection, enumKey.MaxValue.ToString, .Maximum.Value, "alwayscreate")
                                        IniFile.SetKeyText(CatSection, enumKey.LowColor.ToString, Drawing.ColorTranslator.ToWin32(.LowColor), "alwayscreate")
                                        IniFile.SetKeyText(CatSection, enumKey.HighColor.ToString, Drawing.ColorTranslator.ToWin32(.HighColor), "alwayscreate")
                                        IniFile.SetKeyText(CatSection, enumKey.LegendText.ToString, .LegendText, "alwayscreate")
                                    End With
                                Next
                                ' The no-data color goes into the layer's own section after all
                                ' category sections, not into a category section.
                                IniFile.SetKeyText(Section, enumKey.NoDataColor.ToString, Drawing.ColorTranslator.ToWin32(.NoDataColor), "alwayscreate")
                            End With
                        End If
                    ElseIf TypeOf Layer Is ImageLayer Then
                        If Symbolizer IsNot Nothing Then
                            With CType(Symbolizer, ImageSymbolizer)
                            End With
                        End If
                    End If

                End If
        End Select

    End Sub


End Class
