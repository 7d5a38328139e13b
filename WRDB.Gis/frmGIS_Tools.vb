' Handles the map control's mouse, projection and selection events for the GIS form. On each mouse
' move it updates the coordinate and projection status text and draws temporary red or rubber-band
' outlines on the control while a shape, polygon, polyline or cross-section is being built from
' DrawPt1 or lstPolygon. It then builds an info text for the active layer: a raster cell value,
' WRDB station statistics, or the attributes of the polygon, point or line under the pointer. That
' text goes to txtInfo, or UpdateSelectionList runs when nothing was found. Releasing the mouse in
' cross-section mode turns lstPolygon into a line and selects the features it crosses. Static
' locals carry state between mouse moves, and the reentrancy flag must be cleared on every exit
' path taken after it is set.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Gis.modGIS

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region 'Variables

#Region "Components"

#End Region 'Components

#Region "Selection/Zoom Tools"

#Region "Map Events"

    ''' <summary>
    ''' Static locals keep their values between calls for this form instance. inEvent blocks nested
    ''' runs, so any exit after it is set must clear it again or every later mouse move would be
    ''' ignored.
    ''' </summary>
    Private Overloads Sub GISMap_MouseMove(sender As Object, e As MouseEventArgs) Handles GISMap.MouseMove
        Static inEvent As Boolean = False

        'Skip if animation in progress
        If AnimationInfo.IsAnimating Then Exit Sub
        Try
            ' Holds the text last written to txtInfo, so the textbox is rewritten only when the
            ' text changes.
            Static lastInfo As Object = ""
            'Stop reentrancy (call more than once at a time)
            If inEvent Then Exit Sub
            'Come back here only if not reentrant call
            inEvent = True
            Dim mapCoord As NetTopologySuite.Geometries.Coordinate
            Dim info As String
            'Don't do anything if map projection hasn't been set yet
            If modGIS.ProjectProjection Is Nothing Then
                ' The flag is cleared before this early exit, as on every other exit path.
                inEvent = False
                Exit Sub
            End If

            'Find coordinates when mouse passed over
            mapCoord = GISMap.PixelToProj(New Point(e.X, e.Y))
            ResetProjectionText()
            ' The N2 format gives two decimals with the current culture's separators; for example
            ' X 1234.5 and Y 678.9 show as " (1,234.50; 678.90)" under an English culture.
            If Not Double.IsInfinity(mapCoord.X) Then StatusCoords.Text = $" ({mapCoord.X:N2}; {mapCoord.Y:N2})"

            'Handle special drawing while selecting polygon
            info = ""
            ' lastScreenPoint is the pointer pixel last used for the polygon preview, and
            ' lastDrawPt is the map point of the last rubber-band shape. Both persist so unchanged
            ' positions can be skipped and old shapes redrawn.
            Static lastScreenPoint As Point = Point.Empty
            Static lastDrawPt As NetTopologySuite.Geometries.Coordinate
            If MapMode = enumMapMode.Draw Then
                Dim msg = ""
                If DrawMode = enumDrawMode.FirstPoint Then
                    Select Case DrawType
                        Case enumDrawType.Label, enumDrawType.Textbox
                            msg = "Click on upper left corner where auto-sized textbox will be positioned (press ESC to cancel)..."
                        Case Else
                            msg = "Click on first point (press ESC to cancel)..."
                    End Select
                    ' Clearing lastDrawPt means the first rubber band after the first click does
                    ' not try to redraw a shape that was never drawn.
                    lastDrawPt = Nothing
                    GISMap.Cursor = Cursors.Cross
                ElseIf DrawMode = enumDrawMode.SecondPoint Then
                    ' DrawPt1 is stored in map coordinates and converted to pixels on every move,
                    ' so it follows the current pan and zoom.
                    Dim lastScreenStart = GISMap.ProjToPixel(DrawPt1) 'last point selected
                    Dim lastDrawScreenPoint As Point
                    If lastDrawPt IsNot Nothing Then lastDrawScreenPoint = GISMap.ProjToPixel(lastDrawPt) 'last plotted point while moving mouse
                    Dim currentScreenPoint = e.Location

                    Select Case DrawType
                        Case enumDrawType.Line, enumDrawType.PolyLine
                            Dim g = GISMap.CreateGraphics()
                            ' The previous line, ending at lastDrawPt, is drawn again before the
                            ' new one. This is skipped while lastDrawPt is Nothing, because no
                            ' line has been drawn yet.
                            If lastDrawPt IsNot Nothing Then g.DrawXORLine(lastScreenStart, lastDrawScreenPoint)
                            g.DrawXORLine(lastScreenStart, currentScreenPoint)
                            g.Dispose()
                        Case Else
                            Dim g = GISMap.CreateGraphics()
                            ' The rectangle's size is the current point minus the start. For
                            ' example, start (100,50) and pointer (160,80) give a 60 by 30
                            ' rectangle, and the size goes negative when the pointer is left of or
                            ' above the start.
                            If lastDrawPt IsNot Nothing Then g.DrawXORRectangle(New Rectangle(lastScreenStart, CType(lastDrawScreenPoint - CType(lastScreenStart, Size), Size)))
                            g.DrawXORRectangle(New Rectangle(lastScreenStart, CType(currentScreenPoint - CType(lastScreenStart, Size), Size)))
                            g.Dispose()
                    End Select
                    ' Kept in map coordinates and turned back into pixels on the next move, so the
                    ' previous shape can be redrawn at its matching position.
                    lastDrawPt = GISMap.PixelToProj(e.Location)
                    msg = "Click on second point (press ESC to cancel)..."
                    GISMap.Cursor = Cursors.Cross
                End If
                StatusText.Text = msg
            End If

            'Draw polygon while selecting (not connected to layer edits)
            If (MapMode = enumMapMode.XSect And e.Button = MouseButtons.Left) Or MapMode = enumMapMode.PolygonCreate Or MapMode = enumMapMode.PolylineCreate Or MapMode = enumMapMode.PolygonSelect Or MapMode = enumMapMode.PolylineSelect Then
                Select Case MapMode
                    Case enumMapMode.XSect
                        ' The dashed line needs the stored start vertex; with an empty list
                        ' nothing is drawn.
                        If lstPolygon.Count <= 0 Then Exit Select
                        Dim lStart As Point = GISMap.ProjToPixel(lstPolygon(0))
                        Dim lEnd As New Point(e.X, e.Y)
                        ' Static within this case, so it remembers the end point of the last
                        ' cross-section preview and an unmoved pointer causes no redraw.
                        Static lastEndPoint As Point = Point.Empty

                        'Don't redraw if position hasn't change.
                        If Not lastEndPoint.IsEmpty AndAlso lastEndPoint.X = lEnd.X AndAlso
                            lastEndPoint.Y = lEnd.Y Then Exit Select
                        'Adjust area to draw (both old end points and new end point
                        GISMap.RefreshMap(New Rectangle(lStart.X, lStart.Y,
                                                        lastEndPoint.X - lStart.X, lastEndPoint.Y - lStart.Y))
                        ' The map area spanned by the start point and the previous end point is
                        ' redrawn before the control repaints, which removes the old dashed line
                        ' before the new one is drawn.
                        GISMap.Refresh()

                        ' A 3 px red dashed pen marks the temporary line or outline.
                        Dim pen As New Pen(Brushes.Red)
                        pen.DashStyle = Drawing2D.DashStyle.Dash
                        pen.Width = 3.0
                        ' Drawing goes straight onto the control's graphics rather than into a
                        ' layer, so the next map repaint removes it.
                        Using g = GISMap.CreateGraphics
                            g.DrawLine(pen, lStart, lEnd)
                        End Using
                        lastEndPoint = lEnd
                    Case enumMapMode.PolygonCreate, enumMapMode.PolylineCreate, enumMapMode.PolygonSelect, enumMapMode.PolylineSelect
                        ' With at least one stored vertex plus the pointer, the screen list holds
                        ' two or more points, which DrawLines needs.
                        If lstPolygon.Count <= 0 Then Exit Select
                        Dim lStart As New Point(e.X, e.Y)
                        If Not lastScreenPoint.IsEmpty AndAlso lastScreenPoint.X = lStart.X AndAlso
                            lastScreenPoint.Y = lStart.Y Then Exit Select
                        Dim screenPoly As New List(Of Point)
                        ' The bounding box starts at the pointer and grows over every stored
                        ' vertex. For example, vertices at pixels (10,10) and (50,20) with the
                        ' pointer at (30,60) give the box x 10 to 50 and y 10 to 60.
                        Dim minX As Integer = lStart.X
                        Dim maxX As Integer = lStart.X
                        Dim minY As Integer = lStart.Y
                        Dim maxY As Integer = lStart.Y
                        For Each pt In lstPolygon
                            Dim ptScreen = GISMap.ProjToPixel(pt)
                            minX = Math.Min(minX, ptScreen.X)
                            maxX = Math.Max(maxX, ptScreen.X)
                            minY = Math.Min(minY, ptScreen.Y)
                            maxY = Math.Max(maxY, ptScreen.Y)
                            screenPoly.Add(ptScreen)
                        Next
                        screenPoly.Add(lStart)
                        'Close polygons (need 3 pts to draw polygon)
                        If MapMode = enumMapMode.PolygonCreate Then screenPoly.Add(screenPoly(0))

                        'Redraw refresh area
                        GISMap.RefreshMap(New Rectangle(minX, minY, maxX - minX, maxY - minY))
                        ' The refresh region is that bounding box, so the previous preview inside
                        ' it is cleared before the new one is drawn.
                        GISMap.Refresh()
                        'Draw new section
                        Dim pen As New Pen(Brushes.Red)
                        pen.DashStyle = Drawing2D.DashStyle.Dash
                        pen.Width = 3.0
                        Using g = GISMap.CreateGraphics
                            ' Polygon creation draws a closed outline. The other three modes draw
                            ' open lines through the stored vertices, ending at the pointer.
                            If MapMode = enumMapMode.PolygonCreate Then
                                g.DrawPolygon(pen, screenPoly.ToArray)
                            Else
                                g.DrawLines(pen, screenPoly.ToArray)
                            End If
                        End Using
                        ' Remembering the pointer lets the next move skip redrawing when it hasn't
                        ' moved.
                        lastScreenPoint = lStart
                End Select
            End If

            ' Marks whether any value was found. When it stays False, the info panel falls back to
            ' the selection list instead.
            Dim updated = False
            'Find data value at mouse pointer if WRDB layer is active
            'Raster values
            If (ActiveFeatureLayer Is Nothing OrElse Not ActiveFeatureLayer.IsSelected) AndAlso
                (ActiveRasterLayer Is Nothing OrElse Not ActiveRasterLayer.IsSelected) Then
                ' The branches are checked in order: no selected layer, hidden layer, raster
                ' layer, WRDB stations, then other features.
                info = "No layer is selected."
            ElseIf (ActiveFeatureLayer IsNot Nothing AndAlso Not ActiveFeatureLayer.IsVisible) OrElse
                     (ActiveRasterLayer IsNot Nothing AndAlso Not ActiveRasterLayer.IsVisible) Then
                info = "Selected layer is not visible."
            ElseIf ActiveRasterLayer IsNot Nothing Then
                ' VB strings don't process escapes, so "\n" here is a literal backslash and n; it
                ' becomes a line break only when the text is written to txtInfo.
                info = $"Layer: {ActiveRasterLayer.LegendText}\n\n"
                'Get cell location from mouse position
                Dim coords = GISMap.PixelToProj(New Point(e.X, e.Y))
                Dim raster = ActiveRasterLayer.DataSet
                ' CInt rounds to the nearest integer (ties to even) rather than truncating, so
                ' measured from the lower-left cell's centre it gives the cell whose centre is
                ' nearest, and one column or row changes to the next at the cell edges.
                Dim column As Integer = CInt((coords.X - raster.Xllcenter) / raster.CellWidth)
                ' Rows count down from the top, so the row is flipped against NumRows. For
                ' example, 100 rows, Yllcenter 0 and CellHeight 10 with Y at 20 give 99 - 2 = row
                ' 97.
                Dim row As Integer = CInt(raster.NumRows - 1 - ((coords.Y - raster.Yllcenter) / raster.CellHeight))
                ' A pointer outside the grid gives no value and leaves updated False.
                If column >= 0 AndAlso column <= raster.NumColumns - 1 AndAlso
                    row >= 0 AndAlso row <= raster.NumRows - 1 Then
                    Dim val As Double = raster.Value(row, column)
                    ' Cells holding exactly the raster's NoDataValue are shown as None rather than
                    ' as a number.
                    If val = raster.NoDataValue Then
                        info &= "Raster value: None\n\n"
                    Else
                        info &= $"Raster value: {val:0.000}\n\n"
                    End If
                    updated = True
                End If

                'WRDB Stations
            ElseIf WRDBStationsLayer IsNot Nothing AndAlso (ActiveFeatureLayer Is Nothing OrElse
                ActiveFeatureLayer Is WRDBStationsLayer) Then
                info = $"Layer: {ActiveFeatureLayer.LegendText}\n"

                ' Above 50,000 station rows no hit test is done; only the message is shown.
                If WRDBStationsLayer.DataSet.NumRows() > 50000 Then
                    info &= "Too many stations to display"
                    updated = True
                Else
                    ' FindShapes yields indexes that are used directly as row numbers in the
                    ' stations layer's DataTable.
                    For Each rowid In FindShapes(e.X, e.Y)
                        Dim row As DataRow = WRDBStationsLayer.DataSet.DataTable.Rows(rowid)
                        Select Case Mode
                            Case enumMode.OutputData
                                ' Without a results table there is nothing to show, so the handler
                                ' leaves after clearing the reentrancy flag.
                                If dtResults Is Nothing Then
                                    inEvent = False
                                    Exit Sub
                                End If
                                ' Apostrophes are removed from the station ID so the quoted
                                ' literal in the Select filter stays well-formed.
                                Dim dr() As DataRow = dtResults.Select($"Station_ID='{row(1).Replace("'", "")}'")
                                For a As Integer = 0 To dr.Length - 1
                                    ' Inside this case Mode is OutputData, so the first part of
                                    ' the condition is False and only the test MinDate >=
                                    ' AnimationInfo.ThisDate decides.
                                    If Mode <> enumMode.Animate And Mode <> enumMode.OutputData Or
                                        dr(a)("MinDate") >= AnimationInfo.ThisDate Then
                                        Dim txtMedian = ""
                                        ' The median line is added only when the database lists
                                        ' MEDIAN among its aggregate functions.
                                        If WRDBProject.DB.GetAggregateFunctions.Contains("MEDIAN(fld)") Then
                                            txtMedian = $"\nMed Value: {dr(a)("MedResult"):N3}"
                                        End If
                                        info &= $"Station ID: {row(1)}{vbCrLf}{row(2)}{vbCrLf}No. Data:  {dr(a)("NumResult"):N0}{vbCrLf}Min Value: {dr(a)("MinResult"):N3}{vbCrLf}Max Value: {dr(a)("MaxResult"):N3}{vbCrLf}Avg Value: {dr(a)("AvgResult"):N3}{txtMedian}{vbCrLf}First Date: {dr(a)("MinDate"):d}{vbCrLf}Last Date:  {dr(a)("MaxDate"):d}{vbCrLf}------------------------------{vbCrLf}"
                                        Exit For 'Only display station once (for first result or animation date)
                                    End If
                                Next
                            Case enumMode.DisplayStations
                                ' The quick-table setting gives a shorter entry with only the
                                ' first two station columns.
                                If modSettings.ApplicationSettings.GisQuickTable Then
                                    info &= $"Station ID: {row(1)}{vbCrLf}{row(2)}{vbCrLf}------------------------------{vbCrLf}"
                                Else
                                    info &= $"Station ID: {row(1)}{vbCrLf}{row(2)}{vbCrLf}Type: {row(3)}{vbCrLf}Freq: {row(6)}{vbCrLf}Elev: {row(7)}{vbCrLf}------------------------------{vbCrLf}"
                                End If

                            ' In these modes only the first station under the pointer is shown, as
                            ' a tooltip, and the handler leaves at once without touching txtInfo.
                            Case enumMode.SelectStations, enumMode.StationsList
                                info &= $"{row(1)}{DashSeparator}{row(2)}"
                                ToolTip.AutomaticDelay = 200
                                ' The tooltip is set again only when its text differs.
                                If ToolTip.GetToolTip(GISMap) <> info Then ToolTip.SetToolTip(GISMap, info)
                                inEvent = False
                                Exit Sub
                        End Select
                        updated = True
                    Next
                End If
                ' This is reached in these modes only when no station was under the pointer, since
                ' a match leaves earlier, so any tooltip is hidden.
                If Mode = enumMode.SelectStations Or Mode = enumMode.StationsList Then ToolTip.Hide(GISMap)
            Else
                'Other features (polygons, etc.)
                info = $"Layer: {ActiveFeatureLayer.LegendText}\n\n"
                If TypeOf GISMap.Layers.SelectedLayer Is FeatureLayer AndAlso CType(GISMap.Layers.SelectedLayer, FeatureLayer).DataSet.Filename <> "" Then 'Shapefile (feature layer)
                    Dim selLayer As FeatureLayer = ActiveFeatureLayer
                    Dim fs = selLayer.DataSet
                    If True Or fs.Features.Count < 5000 Then
                        If fs.FeatureType = FeatureType.Polygon Then
                            For aa = 0 To fs.Features.Count - 1
                                ' Features are tested in order in map coordinates, and only the
                                ' first polygon containing the pointer is reported.
                                If fs.Features(aa).Geometry.Contains(New NetTopologySuite.Geometries.Point(mapCoord)) Then
                                    'found shape, display info
                                    'Display each field value
                                    For bb = 0 To fs.DataTable.Columns.Count - 1
                                        info &= $"{fs.DataTable.Columns(bb).ColumnName}: {TestNull(fs.Features(aa).DataRow(bb), "<Null>")}" & vbNewLine
                                    Next
                                    ' Animation values are added only when this layer's legend
                                    ' text matches the animated data layer, ignoring case.
                                    If String.Equals(ActiveFeatureLayer.LegendText, AnimationInfo.DataLayerName, StringComparison.OrdinalIgnoreCase) Then
                                        If AnimationInfo.CurrentResults IsNot Nothing Then
                                            With AnimationInfo
                                                Select Case .DataLinkageType
                                                    Case enumLinkageType.StationID,
                                                         enumLinkageType.SegmentNum,
                                                         enumLinkageType.Metadata 'Match by PCode, Station ID, Segment ID or metadata column
                                                        ' The feature's value in the DataAttribute column is
                                                        ' the lookup key. This relies on feature index aa
                                                        ' matching the same row index in the layer's
                                                        ' DataTable.
                                                        Dim key = CStr(selLayer.DataSet.DataTable.Rows(aa)(.DataAttribute))
                                                        Dim result As Single = 0
                                                        If AnimationInfo.CurrentResults.TryGetValue(key, result) Then
                                                            info &= $"\nCurrent Data Value:\nDate-time: {.ThisDate:g}\nDisplay: {cboStatistic.Text}\nAggregation: {cboAggregation.Text}\nPCode: {cboVariable.Text}\nValue: {result:N3}"
                                                        End If
                                                    Case enumLinkageType.ParseIJK, enumLinkageType.IJKtoIJK 'Match by layers I & J columns
                                                        Dim key = $"{selLayer.DataSet.DataTable.Rows(aa)("I")},{selLayer.DataSet.DataTable.Rows(aa)("J")}"
                                                        Dim result As Single = 0
                                                        If AnimationInfo.CurrentResults.TryGetValue(key, result) Then
                                                            info &= $"\nCurrent Data Value:\nDate-time: {.ThisDate:g}\nDisplay: {cboStatistic.Text}\nAggregation: {cboAggregation.Text}\nPCode: {cboVariable.Text}\nValue: {result:N3}"
                                                        End If
                                                End Select
                                            End With
                                        End If
                                        'Check if vector data found
                                        If AnimationInfo.DataShowVectors AndAlso AnimationInfo.CurrentVectors IsNot Nothing Then
                                            With AnimationInfo
                                                ' Vectors use the same DataAttribute key. Item1 is
                                                ' shown as magnitude and Item2 as angle.
                                                Dim key = CStr(selLayer.DataSet.DataTable.Rows(aa)(.DataAttribute))
                                                If AnimationInfo.CurrentVectors.ContainsKey(key) Then
                                                    Dim mag = AnimationInfo.CurrentVectors(key).Item1
                                                    Dim ang = AnimationInfo.CurrentVectors(key).Item2
                                                    info &= $"\n\nPCodeX: {.DataXParm}\nPCodeY: {.DataYParm}\nMagnitude: {mag:N3}\nAngle: {ang:N3}"
                                                End If
                                            End With
                                        End If
                                    End If 'AnimationInfo
                                    updated = True
                                    Exit For
                                End If
                            Next
                        ElseIf fs.FeatureType = FeatureType.Point Or fs.FeatureType = FeatureType.Line Then 'Find selected line(s)
                            ' A box of 5 px on each side of the pointer is turned into map
                            ' coordinates; for example pointer (200,150) gives corners from pixels
                            ' (195,145) and (205,155). The Envelope orders the corners itself,
                            ' even though pixel Y runs opposite to map Y.
                            Const searchDist = 5 'px
                            For aa = 0 To fs.Features.Count - 1
                                Dim pMin As NetTopologySuite.Geometries.Coordinate = GISMap.PixelToProj(New Point(e.X - searchDist, e.Y - searchDist))
                                Dim pMax As NetTopologySuite.Geometries.Coordinate = GISMap.PixelToProj(New Point(e.X + searchDist, e.Y + searchDist))
                                Dim env = New NetTopologySuite.Geometries.Envelope(pMin, pMax)
                                ' Only the first point or line touching the box is reported.
                                If fs.Features(aa).Intersects(env) Then
                                    'found shape, display info
                                    'Display each field value
                                    For bb = 0 To fs.DataTable.Columns.Count - 1
                                        ' Here field values are written as they are, with no
                                        ' placeholder for nulls.
                                        info &= $"{fs.DataTable.Columns(bb).ColumnName}: {fs.Features(aa).DataRow(bb)}" & vbNewLine
                                    Next
                                    updated = True
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                ElseIf TypeOf GISMap.Layers.SelectedLayer Is RasterLayer Then
                    Dim selLayer As RasterLayer = CType(GISMap.Layers.SelectedLayer, RasterLayer)
                    Dim raster As IRaster = selLayer.DataSet

                    ' Coordinate ordinates 0 and 1 are X and Y; the returned row and column are
                    ' checked against the grid before use.
                    Dim rcIndex = raster.ProjToCell(mapCoord(0), mapCoord(1))

                    If rcIndex.Row >= 0 AndAlso rcIndex.Row <= raster.NumRows - 1 AndAlso
                        rcIndex.Column >= 0 AndAlso rcIndex.Column <= raster.NumColumns - 1 Then

                        ' The cell value is rounded to 4 decimals.
                        info &= "Cell Value: " & Math.Round(CDbl(selLayer.DataSet.Value(rcIndex.Row, rcIndex.Column)), 4)
                        updated = True
                    End If
                End If
            End If
            'Update textbox information
            If updated Then
                If info <> lastInfo Then
                    ' This turns the literal "\n" sequences into real line breaks.
                    txtInfo.Text = info.Replace("\n", vbNewLine)
                    lastInfo = info
                End If
            Else
                ' When nothing was found, lastInfo is cleared so the next value found is written
                ' even if it matches earlier text.
                UpdateSelectionList()
                lastInfo = ""
            End If
            inEvent = False
        Catch ex As Exception
            ' The flag is cleared on error too, so one failure does not block all later mouse
            ' moves.
            inEvent = False
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only cross-section mode acts on release: it ends the drawing, returns the map to select mode
    ''' and selects what the drawn line crosses.
    ''' </summary>
    Private Overloads Sub GISMap_MouseUp(sender As Object, e As MouseEventArgs) Handles GISMap.MouseUp
        Try
            Dim mapCoord As NetTopologySuite.Geometries.Coordinate
            Select Case MapMode
                Case enumMapMode.XSect
                    GISMap.FunctionMode = FunctionMode.Select
                    MapMode = enumMapMode.Select
                    'Select from current polygon
                    If ActiveFeatureLayer IsNot Nothing Then

                        'Clear any vertices so they don't display during selection.
                        If Not (ModifierKeys And Keys.Control) > 0 Then
                            ' Without Ctrl the previous selection and vertex display are cleared;
                            ' with Ctrl held, newly crossed features are added to it.
                            ActiveFeatureLayer.UnSelectAll()
                            ActiveFeatureLayer.DataSet.InitializeVertices()
                            ActiveFeatureLayer.DataSet.InvalidateVertices()
                            ActiveFeatureLayer.AssignFastDrawnStates()
                        End If

                        mapCoord = GISMap.PixelToProj(New Point(e.X, e.Y))

                        ' The release point becomes the last vertex. A LineString needs zero or at
                        ' least two coordinates, so lstPolygon must already hold the start point
                        ' or the exception goes to the error dialog.
                        lstPolygon.Add(mapCoord)
                        Dim lstPoly As NetTopologySuite.Geometries.LineString = New NetTopologySuite.Geometries.LineString(lstPolygon.ToArray)
                        ' Change events stay suspended across all the SelectByAttribute calls;
                        ' this must stay paired with ResumeChangeEvent below.
                        ActiveFeatureLayer.SuspendChangeEvent()
                        If LayerHasIDField() Then
                            For aa = 0 To ActiveFeatureLayer.DataSet.Features.Count - 1
                                If lstPoly.Intersects(ActiveFeatureLayer.DataSet.Features(aa).Geometry) Then
                                    ' Each crossed feature is selected through its ID value, with
                                    ' apostrophes doubled (O'Neil becomes 'O''Neil'), so other
                                    ' features sharing that ID are selected too.
                                    Dim strFilter = $"[{IDField(ActiveFeatureLayer)}]='{Convert.ToString(ActiveFeatureLayer.DataSet.Features(aa).DataRow(IDField(ActiveFeatureLayer))).Replace("'", "''")}'"
                                    ActiveFeatureLayer.SelectByAttribute(strFilter, ModifySelectionMode.Append)
                                End If
                            Next
                        End If
                        ActiveFeatureLayer.ResumeChangeEvent()
                    End If
                    GISMap.Refresh()
                    StatusText.Text = ""
            End Select

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    Private Overloads Sub GISMap_ProjectionChanged(sender As Object, e As EventArgs) Handles GISMap.ProjectionChanged
        ResetProjectionText()
    End Sub

    Private Overloads Sub GISMap_SelectionChanged(sender As Object, e As EventArgs) Handles GISMap.SelectionChanged
        ' A selection change during animation clicks the pause button before the selection list is
        ' refreshed.
        If AnimationInfo.IsAnimating Then tbAnimPause.PerformClick()
        UpdateSelectionList()
        GISMap.Refresh()
    End Sub

    ''' <summary>
    ''' The projection name comes from the projection, else from its geographic datum, else
    ''' "Unknown", with underscores shown as spaces. For example "NAD_1983_UTM_Zone_17N" in meters
    ''' reads "NAD 1983 UTM Zone 17N (Meter)", and the unit is omitted for WGS 1984.
    ''' </summary>
    Private Sub ResetProjectionText()
        If GISMap.Projection Is Nothing Then Exit Sub
        With GISMap.Projection
            Dim smPrj As String = "Unknown"
            Dim smUnits As String = "Unknown"
            If Not String.IsNullOrEmpty(.Name) Then
                smPrj = .Name.Replace("_", " ")
            ElseIf (Not String.IsNullOrEmpty(.GeographicInfo.Name)) Then
                smPrj = .GeographicInfo.Name.Replace("_", " ")
            End If
            If Not String.IsNullOrEmpty(.Unit.Name) Then smUnits = " (" & .Unit.Name.Replace("_", " ") & ")"
            If .Equals(KnownCoordinateSystems.Geographic.World.WGS1984) Then smUnits = ""
            StatusProjection.Text = $"{smPrj}{smUnits}"
        End With
    End Sub

#End Region 'Map Events

#End Region 'selection info

End Class
