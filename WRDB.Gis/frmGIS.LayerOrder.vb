' Reorders map layers, builds the label symbolizer for station points, and rebuilds the color
' scheme of the animated polygon layer. Each public move routine applies the same change to the
' map frame and then to every group that GetAllGroups returns. Because a collection that does not
' hold the layer reports IndexOf -1, only the collection that owns the layer changes. The private
' overloads do the work inside one collection and pin the layer with LockDispose while it is out
' of the collection. RefreshLabels takes its symbolizer from PointLabelScheme, and RefreshPolygons
' reads AnimationInfo to choose between user thresholds and evenly spaced automatic breaks.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions
Imports DotSpatial.Controls
Imports DotSpatial.Symbology
Imports ZedGraph
Imports NetTopologySuite.Geometries
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Serialization
Imports DotSpatial.Analysis
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only on polygon layers. It scans downward from the slot just below the layer for the
    ''' nearest polygon or image layer and reinserts the layer directly above it, at n + 1. For
    ''' example, [image, line, line, polygon] becomes [image, polygon, line, line]. If no such layer
    ''' is found, nothing moves. Removing from a higher index leaves n + 1 pointing at the intended
    ''' slot.
    ''' </summary>
    Friend Sub MoveBelowPolylineLayers(ByVal Layer As Layer)
        Try
            If TypeOf (Layer) Is MapPolygonLayer = False Then Exit Sub

            ' Declared as Object so that .Layers inside the With block binds late, whether this
            ' holds GISMap or a MapGroup.
            Dim map As Object = Nothing
            If Layer.GetParentItem Is Nothing OrElse TypeOf Layer.GetParentItem Is MapGroup = False Then
                map = GISMap
            Else
                map = Layer.GetParentItem
            End If

            With map
                For n As Integer = .Layers.IndexOf(Layer) - 1 To 0 Step -1
                    If TypeOf (.Layers(n)) Is MapPolygonLayer OrElse TypeOf (.Layers(n)) Is MapImageLayer Then
                        Layer.LockDispose()
                        ' The legend text is captured before removal and reassigned after
                        ' insertion, so the layer keeps its text across the move.
                        Dim text As String = Layer.LegendText
                        .Layers.Remove(Layer)
                        .Layers.Insert(n + 1, Layer)
                        Layer.LegendText = text
                        Layer.UnlockDispose()
                        Exit For
                    End If
                Next
            End With
            GISLegend.Refresh()
        Catch ex As Exception
            ' Any failure during the move is reported through frmError instead of propagating to
            ' the caller.
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The parameterless overloads act on the map's currently selected layer.
    ''' </summary>
    Public Sub MoveLayerBottom()
        MoveLayerBottom(GISMap.Layers.SelectedLayer)
    End Sub

    Public Sub MoveLayerBottom(ByVal Layer As IMapLayer)
        With GISMap
            'Root level groups
            MoveLayerBottom(Layer, .MapFrame)
            'First level groups
            For Each Grp As IGroup In .GetAllGroups
                MoveLayerBottom(Layer, Grp)
            Next
        End With
        ' The map and legend are redrawn once, after every collection has been visited.
        GISMap.Refresh()
        GISLegend.Refresh()
    End Sub

    ''' <summary>
    ''' Moves the layer to index 0, the slot MoveLayerTop's counterpart never uses, since Top
    ''' appends at the end. Events are suspended before the removal, so nothing is raised until the
    ''' layer is back in place.
    ''' </summary>
    Private Sub MoveLayerBottom(ByVal Layer As IMapLayer, ByVal Group As IMapGroup)
        With Group
            If Not .Layers.IndexOf(Layer) = -1 Then
                .Layers.SuspendEvents()
                Layer.LockDispose()
                ' Insert runs only when Remove succeeded, so a failed removal cannot leave the
                ' layer in the collection twice.
                If .Layers.Remove(Layer) Then
                    .Layers.Insert(0, Layer)
                    .Layers.SelectedLayer = Layer
                End If
                Layer.UnlockDispose()
                .Layers.SelectedLayer = Layer
                .Layers.ResumeEvents()
            End If
        End With
        GISLegend.Refresh()
    End Sub

    Public Sub MoveLayerDown()
        MoveLayerDown(GISMap.Layers.SelectedLayer)
    End Sub

    Public Sub MoveLayerDown(ByVal Layer As IMapLayer)
        With GISMap
            'Root level groups
            MoveLayerDown(Layer, .MapFrame)
            'First level groups
            For Each Grp As IGroup In .GetAllGroups
                MoveLayerDown(Layer, Grp)
            Next
        End With
        GISMap.Refresh()
        GISLegend.Refresh()
    End Sub

    ''' <summary>
    ''' Reinserts the layer one slot lower. For [A,B,C,D] with C at 2, removal gives [A,B,D] and
    ''' insertion at 1 gives [A,C,B,D]. An index of 0 (already lowest) or -1 (not in this
    ''' collection) leaves the collection unchanged.
    ''' </summary>
    Private Sub MoveLayerDown(ByVal Layer As IMapLayer, ByVal Group As IMapGroup)
        With Group
            Dim idx As Integer = .Layers.IndexOf(Layer)
            If idx > 0 Then
                Layer.LockDispose()
                .Layers.Remove(Layer)
                ' Here events are suspended only after the removal, so the removal itself raises
                ' events as usual.
                .Layers.SuspendEvents()
                .Layers.Insert(idx - 1, Layer)
                Layer.UnlockDispose()
                .Layers.SelectedLayer = Layer
                .Layers.ResumeEvents()
            End If
        End With
        GISLegend.Refresh()
    End Sub

    Public Sub MoveLayerTo(ByVal Layer As IMapLayer, ByVal Index As Integer)
        With GISMap
            'Root level groups
            MoveLayerTo(Layer, Index, .MapFrame)
            'First level groups
            For Each Grp As IGroup In .GetAllGroups
                MoveLayerTo(Layer, Index, Grp)
            Next
        End With
        GISMap.Refresh()
        GISLegend.Refresh()
    End Sub

    Private Sub MoveLayerTo(ByVal Layer As IMapLayer, ByVal Index As Integer, ByVal Group As IMapGroup)
        With Group
            ' The three tests use And, so all of them are evaluated. Index is checked against the
            ' count before removal: with four layers only 0 to 2 pass. Index refers to the
            ' position after removal, so moving A to 2 in [A,B,C,D] gives [B,C,A,D].
            If (Index <> -1) And (Index < .Layers.Count - 1) And (.Layers.IndexOf(Layer) <> -1) Then
                Layer.LockDispose()
                .Layers.Remove(Layer)
                .Layers.SuspendEvents()
                .Layers.Insert(Index, Layer)
                Layer.UnlockDispose()
                .Layers.SelectedLayer = Layer
                .Layers.ResumeEvents()
            End If
        End With
        GISLegend.Refresh()
    End Sub

    Public Sub MoveLayerTop()
        MoveLayerTop(GISMap.Layers.SelectedLayer)
    End Sub

    Public Sub MoveLayerTop(ByVal Layer As IMapLayer)
        With GISMap
            'Root level groups
            MoveLayerTop(Layer, .MapFrame)
            'First level groups
            For Each Grp As IGroup In .GetAllGroups
                MoveLayerTop(Layer, Grp)
            Next
        End With
        GISMap.Refresh()
        GISLegend.Refresh()
    End Sub

    ''' <summary>
    ''' Moves the layer to the last position by removing it and appending it with Add, mirroring
    ''' MoveLayerBottom's insert at 0.
    ''' </summary>
    Private Sub MoveLayerTop(ByVal Layer As IMapLayer, ByVal Group As IMapGroup)
        With Group
            If Not .Layers.IndexOf(Layer) = -1 Then
                .Layers.SuspendEvents()
                Layer.LockDispose()
                If .Layers.Remove(Layer) Then
                    .Layers.Add(Layer)
                    .Layers.SelectedLayer = Layer
                End If
                Layer.UnlockDispose()
                .Layers.SelectedLayer = Layer
                .Layers.ResumeEvents()
            End If
        End With
        GISLegend.Refresh()
    End Sub

    Public Sub MoveLayerUp()
        MoveLayerUp(GISMap.Layers.SelectedLayer)
    End Sub

    Public Sub MoveLayerUp(ByVal Layer As IMapLayer)
        With GISMap
            'Root level groups
            MoveLayerUp(Layer, .MapFrame)
            'First level groups
            For Each Grp As IGroup In .GetAllGroups
                MoveLayerUp(Layer, Grp)
            Next
        End With
        GISMap.Refresh()
        GISLegend.Refresh()
    End Sub

    ''' <summary>
    ''' Reinserts the layer one slot higher. The test idx &lt; Count - 1 excludes the last layer.
    ''' For [A,B,C,D] with B at 1, removal gives [A,C,D] and insertion at 2 gives [A,C,B,D].
    ''' </summary>
    Private Sub MoveLayerUp(ByVal Layer As IMapLayer, ByVal Group As IMapGroup)
        With Group
            Dim idx As Integer = .Layers.IndexOf(Layer)
            If (idx <> -1) And (idx < .Layers.Count - 1) Then
                Layer.LockDispose()
                .Layers.Remove(Layer)
                .Layers.SuspendEvents()
                .Layers.Insert(idx + 1, Layer)
                Layer.UnlockDispose()
                .Layers.SelectedLayer = Layer
                .Layers.ResumeEvents()
            End If
        End With
        GISLegend.Refresh()
    End Sub

    ''' <summary>
    ''' Builds a new symbolizer from ApplicationSettings on every call. The color stays red when the
    ''' setting matches none of the listed cases.
    ''' </summary>
    Friend Function PointLabelScheme() As LabelSymbolizer
        Dim pointcolor As Color = Color.Red
        Select Case ApplicationSettings.GisPointLabelColor
            Case clsApplicationSettings.enumGISPointColor.Red : pointcolor = Color.Red
            Case clsApplicationSettings.enumGISPointColor.Blue : pointcolor = Color.Blue
            Case clsApplicationSettings.enumGISPointColor.Green : pointcolor = Color.Green
            Case clsApplicationSettings.enumGISPointColor.Yellow : pointcolor = Color.Yellow
            Case clsApplicationSettings.enumGISPointColor.Gray : pointcolor = Color.Gray
            Case clsApplicationSettings.enumGISPointColor.White : pointcolor = Color.White
            Case clsApplicationSettings.enumGISPointColor.Black : pointcolor = Color.Black
        End Select

        ' Maps the percentage setting to an alpha of 0 to 255; for example, 50 gives CInt(127.5),
        ' which is 128. A setting outside 0 to 100 yields an alpha outside that range, and
        ' Color.FromArgb then throws.
        Dim opacity = CInt((ApplicationSettings.GisPointLabelOpacity / 100) * 255)
        ' The same alpha is applied to the font, background, border and halo. Font and border
        ' share the point color, the background is white and the halo light gray. The angle comes
        ' from settings rather than from line orientation.
        Dim label As New LabelSymbolizer With {
            .PreventCollisions = ApplicationSettings.GisPointLabelCollisions,
            .LabelPlacementMethod = LabelPlacementMethod.InteriorPoint,
            .Orientation = ApplicationSettings.GisPointLabelOrientation,
            .OffsetX = ApplicationSettings.GisPointLabelXOffset,
            .OffsetY = ApplicationSettings.GisPointLabelYOffset,
            .UseLineOrientation = False,
            .UseAngle = True,
            .Angle = ApplicationSettings.GisPointLabelAngle,
            .FontSize = ApplicationSettings.GisPointLabelSize,
            .FontFamily = "Tahoma",
            .FontStyle = ApplicationSettings.GisPointLabelStyle,
            .FontColor = Color.FromArgb(opacity, pointcolor),
            .BackColor = Color.FromArgb(opacity, Color.White),
            .BackColorEnabled = ApplicationSettings.GisPointLabelBackground,
            .BorderColor = Color.FromArgb(opacity, pointcolor),
            .BorderVisible = ApplicationSettings.GisPointLabelBorder,
            .HaloEnabled = ApplicationSettings.GisPointLabelHalo,
            .HaloColor = Color.FromArgb(opacity, Color.LightGray)}
        Return label
    End Function

    ''' <summary>
    ''' Refreshes the labels without a caller-supplied filter.
    ''' </summary>
    Private Sub RefreshLabels()
        RefreshLabels("")
    End Sub

    Private Sub RefreshLabels(ByVal Filter As String)
        ' Labels are skipped entirely when there is no stations layer, when the operation was
        ' cancelled, or when the layer has 1000 rows or more.
        If WRDBStationsLayer Is Nothing Then Exit Sub
        If IsCancelled Then Exit Sub
        If WRDBStationsLayer.DataSet.NumRows >= 1000 Then Exit Sub

        ' In OutputData mode with an empty Filter, only rows whose NumResult is not null get
        ' labels. Every other combination, including a non-empty Filter, ends with no filter.
        If Mode = enumMode.OutputData AndAlso Filter = "" Then
            Filter = "[NumResult] Is Not Null"
        Else
            Filter = ""
        End If
        ' A new label layer replaces any previous one on each refresh, so the category list starts
        ' from scratch.
        WRDBStationsLayer.LabelLayer = New MapLabelLayer(WRDBStationsLayer)
        With WRDBStationsLayer.LabelLayer
            .Symbology.Categories.Clear()
            ' In OutputData mode the label shows the configured field; otherwise it shows the
            ' Station_ID column.
            .Symbology.Categories.Add(New LabelCategory With {
                .Expression = String.Format("[{0}]", IIf(Mode = enumMode.OutputData, ApplicationSettings.GisPointLabelField, "Station_ID")),
                .FilterExpression = Filter,
                .Name = CStr(IIf(Mode = enumMode.OutputData, ApplicationSettings.GisPointLabelField, "Station ID")),
                .Symbolizer = PointLabelScheme
            })
            ' The number format gets as many zeros after the point as the digits setting. Zero
            ' digits gives "0", and two digits pads "0." to length 4, giving "0.00".
            .Symbolizer.FloatingFormat = CStr(IIf(ApplicationSettings.GisPointLabelDigits = 0, "0", "0.".PadRight(ApplicationSettings.GisPointLabelDigits + 2, "0"c)))
            ' CreateLabels runs after the category and format are set, so the labels are built
            ' with both.
            .CreateLabels()
            .IsVisible = ApplicationSettings.GisPointLabelShow
        End With
        GISMap.Refresh()
    End Sub

    Friend Sub RefreshPolygons()
        Try
            With AnimationInfo

                'Establish new default scheme
                Dim newscheme As New PolygonScheme
                ' Change events on the new scheme stay suspended while categories are added; they
                ' resume just before the scheme is assigned to the layer.
                newscheme.Categories.Clear()
                newscheme.SuspendChangeEvent()
                newscheme.SuspendEvents()

                ' Each CustomScheme entry supplies a threshold (Item1) and a color (Item2). For
                ' thresholds 1, 5 and 10, the categories are: at or below 1 in Colors(0), 1 to 5,
                ' 5 to 10, and 10 or above. Each category takes the color of its lower threshold.
                If .OverrideScheme Then
                    'Build override scheme
                    For n = 0 To .CustomScheme.Count - 1
                        Dim threshold = .CustomScheme(n)
                        Dim col As Color = threshold.Item2
                        If n = 0 Then
                            Dim catt = New PolygonCategory(AnimationInfo.Colors(0), AnimationInfo.Colors(0), 0)
                            catt.FilterExpression = String.Format("[{0}]<={1:0.000}", "RESULT", threshold.Item1)
                            catt.LegendText = String.Format("<{0:0.000}", threshold.Item1)
                            newscheme.AddCategory(catt)
                        End If
                        Dim cat = New PolygonCategory(col, col, 0)
                        If n = AnimationInfo.CustomScheme.Count - 1 Then
                            cat.FilterExpression = String.Format("[{0}]>={1:0.000}", "RESULT", threshold.Item1)
                            cat.LegendText = String.Format(">{0:0.000}", threshold.Item1)
                        Else
                            cat.FilterExpression = String.Format("[{0}]>={1:0.000} and [{2}]<={3:0.000}", "RESULT", threshold.Item1, "RESULT", AnimationInfo.CustomScheme(n + 1).Item1)
                            cat.LegendText = String.Format("{0:0.000} - {1:0.000}", threshold.Item1, AnimationInfo.CustomScheme(n + 1).Item1)
                        End If
                        newscheme.AddCategory(cat)
                    Next
                Else
                    'Build auto scheme
                    Static UniformLegend As Boolean = False
                    Dim m, MinValue, MaxValue, interval As Double
                    Dim numbreaks As Integer

                    ' With no variable chosen, the legend picture is hidden and the layer keeps
                    ' only its first category. That category gets a half-transparent blue fill and
                    ' a one-pixel dark gray solid outline. The method then exits without applying
                    ' newscheme.
                    If cboVariable.Text = "None" Then
                        picLegend.Visible = False
                        If Not .DataLayer Is Nothing AndAlso Not .DataLayer.Symbology Is Nothing Then
                            'Remove all categories other than the first one
                            .DataLayer.Symbology.Categories.RemoveRange(1, .DataLayer.Symbology.Categories.Count - 1)
                            With CType(.DataLayer.Symbolizer, PolygonSymbolizer)
                                Dim cat As SimplePattern = New SimplePattern
                                ' An existing single SimplePattern is reused; otherwise a fresh
                                ' pattern is filled in.
                                If .Patterns.Count = 1 Then
                                    If TypeOf (.Patterns.Item(0)) Is SimplePattern Then
                                        cat = .Patterns.Item(0)
                                    End If
                                End If
                                cat.FillColor = Color.Blue
                                cat.Opacity = 0.5
                                ' The outline step expects an OutlineSymbolizer. Without one,
                                ' _strokes stays Nothing, Clear throws, and the handler at the end
                                ' reports the error.
                                Dim _strokes As IList(Of IStroke) = Nothing
                                If Not .OutlineSymbolizer Is Nothing Then
                                    _strokes = .OutlineSymbolizer.Strokes
                                End If
                                With _strokes
                                    Dim ols = New SimpleStroke(1, Color.DarkGray)
                                    ols.DashStyle = Drawing2D.DashStyle.Solid
                                    .Clear()
                                    .Add(ols)
                                End With
                                .Patterns.Clear()
                                .Patterns.Add(cat)
                            End With
                            ' The remaining category loses its filter and is hidden from the
                            ' legend, so every feature draws with the plain symbolizer.
                            With AnimationInfo.DataLayer.Symbology.Categories.Item(0)
                                .FilterExpression = Nothing
                                .LegendText = ""
                                .LegendItemVisible = False
                            End With
                        End If
                        If Not .DataLayer Is Nothing AndAlso Not .DataLayer.DataSet Is Nothing Then .DataLayer.DataSet.InvalidateVertices()
                        UniformLegend = True
                        Exit Sub
                    End If

                    UniformLegend = False
                    ' Break count and range come from AnimationInfo. A threshold that is not NaN
                    ' replaces the data minimum or maximum.
                    numbreaks = .NumCategories
                    MinValue = .MinValue
                    MaxValue = .MaxValue
                    If Not Double.IsNaN(.MinThresholdValue) Then MinValue = .MinThresholdValue
                    If Not Double.IsNaN(.MaxThresholdValue) Then MaxValue = .MaxThresholdValue

                    For n As Integer = 0 To numbreaks - 1
                        Dim CatColor As Color
                        ' Spreads the gradient from 0 to 1 across the breaks; five breaks give 0,
                        ' 0.25, 0.5, 0.75 and 1. A single break uses 0. With zero breaks the loop
                        ' never runs, and no category, not even Out of range, is added.
                        CatColor = GradientColor(If(numbreaks > 1, n * 1.0 / (numbreaks - 1), 0.0))
                        ' Leaving here skips the assignment near the end, so the layer keeps its
                        ' previous scheme.
                        If MinValue = Double.MaxValue Then Exit Sub

                        ' Linear spacing divides the range evenly. In log mode the interval is in
                        ' log10 units, with a non-positive maximum taken as 0.01 and a
                        ' non-positive minimum as 0.001. For example, minimum 1, maximum 1000 and
                        ' three breaks give an interval of 1 and bounds of 1, 10, 100 and 1000.
                        interval = (MaxValue - MinValue) / numbreaks
                        If .ScalingOption = enumScalingOption.DataLog Then
                            interval = (Math.Log10(IIf(MaxValue <= 0, 0.01, MaxValue)) - Math.Log10(IIf(MinValue <= 0, 0.001, MinValue))) / numbreaks
                        End If
                        If Double.IsNaN(interval) Or Double.IsInfinity(interval) Then interval = 100
                        ' When Statistic() returns 0 the interval is rounded up. With range 0 to
                        ' 10 and four breaks, 2.5 becomes 3, giving 0-3, 3-6, 6-9 and 9-12.
                        If Statistic() = 0 Then interval = Math.Ceiling(interval)

                        m = MinValue + n * interval
                        Dim mUpper As Double = m + interval
                        If .ScalingOption = enumScalingOption.DataLog Then
                            ' Every auto category's filter runs from m inclusive to its upper
                            ' bound exclusive (inclusive for the last category), with both bounds
                            ' rounded to three decimals.
                            ' Values outside the limits fall to the "Out of range" category built
                            ' after the last break.
                            m = 10 ^ (Math.Log10(IIf(MinValue <= 0, 0.001, MinValue)) + n * interval)
                            mUpper = 10 ^ (Math.Log10(IIf(MinValue <= 0, 0.001, MinValue)) + (n + 1) * interval)
                        End If

                        Dim cat = New PolygonCategory(CatColor, Color.Gray, 0)
                        ' For n = 0 in the linear example, the filter is "[Result]>=0.000 and
                        ' [Result]<3.000".
                        cat.FilterExpression = String.Format("[{0}]>={1:0.000} and [{2}]{4}{3:0.000}", "Result", m, "Result", mUpper, If(n = numbreaks - 1, "<=", "<"))
                        ' Counts are labeled as whole numbers; every other statistic uses two
                        ' decimals.
                        cat.LegendText = String.Format(CStr(IIf(Statistic() = enumStatistic.Num, "{0:0}-{1:0}", "{0:0.00}-{1:0.00}")), m, mUpper)
                        newscheme.AddCategory(cat)

                        If n = numbreaks - 1 Then
                            ' Added once, after the last break, in Colors(0). It catches values
                            ' below MinValue or above MaxValue, nulls, and -1.
                            cat = New PolygonCategory(.Colors(0), Color.Gray, 0)
                            cat.FilterExpression = String.Format("[{0}]<{1:0.000} or [{2}]>{3:0.000} or [{4}] IS NULL or [{5}] = -1", "Result", MinValue, "Result", MaxValue, "Result", "Result")
                            cat.LegendText = "Out of range"
                            newscheme.AddCategory(cat)
                        End If
                    Next
                End If

                'Refresh temp polygons
                newscheme.ResumeChangeEvent()
                newscheme.ResumeEvents()
                If Not .DataLayer Is Nothing Then
                    ' Assigning the scheme replaces the layer's symbology. AssignFastDrawnStates
                    ' then matches each feature to a category under the new filters.
                    .DataLayer.Symbology = newscheme
                    Dim polygons As IFeatureSet = .DataLayer.DataSet
                    .DataLayer.AssignFastDrawnStates()
                End If
                GISMap.Refresh()
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

End Class
