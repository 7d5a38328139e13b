' Handles the GIS form's View menu, its toolbar buttons and mouse events on the map, working on
' shared form state such as GISMap, AnimationInfo, MapMode, DrawMode, lstPolygon and lstGraphObj.
' Many toolbar buttons only call PerformClick on a matching menu item, so the menu handler holds
' the logic. Paired menu and toolbar check marks are kept in step by hand in each handler. Map
' mouse-down runs small state machines: MapMode decides whether a left click starts a cross
' section, adds a vertex, or places a drawing. DrawMode moves from FirstPoint to SecondPoint and
' back to None as a shape is drawn.
Imports WRDB.Data
Imports WRDB.Controls
Imports WRDB.Graph
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports NetTopologySuite.Geometries

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form


#Region "View Menu Events"

    ''' <summary>
    ''' Switches the map frame to geographic WGS 1984 and then reprojects; nothing changes if
    ''' CheckIfCanReprojectLayers refuses.
    ''' </summary>
    Private Sub mnuToolsProjectionWGS_Click(sender As Object, e As EventArgs) Handles mnuToolsProjectionWGS.Click
        Try
            If Not CheckIfCanReprojectLayers() Then Return

            ' The frame projection is set before SetExtentsAndReproject runs, so that call already
            ' sees WGS 1984 as the frame's projection.
            CType(GISMap.MapFrame, IReproject).Projection = KnownCoordinateSystems.Geographic.World.WGS1984
            SetExtentsAndReproject()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuToolsWCS_Click(sender As Object, e As EventArgs) Handles mnuToolsWCS.Click
    End Sub

    ''' <summary>
    ''' Both the data panel and the animation toolbar are shown on every toggle, whether animation
    ''' is being started or stopped.
    ''' </summary>
    Private Sub mnuViewAnimate_Click(sender As Object, e As EventArgs) Handles mnuViewAnimate.Click
        Try
            tblData.Visible = True
            tbAnim.Visible = True

            ' The menu item's check state is the source of truth; the play button, the timer and
            ' AnimationInfo.IsAnimating all follow it.
            tbAnimPlay.Checked = mnuViewAnimate.Checked
            If tbAnimPlay.Checked Then
                AnimTimer.Start()
            Else
                AnimTimer.Stop()
            End If
            AnimationInfo.IsAnimating = mnuViewAnimate.Checked
            ' EnableAnim gets the inverse of the check, so it receives False while animating and
            ' True once stopped.
            EnableAnim(Not mnuViewAnimate.Checked)

            ' The map's progress handler is detached on every toggle, whichever direction it went.
            GISMap.ProgressHandler = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuViewAttributes_Click(sender As Object, e As EventArgs) Handles mnuViewAttributes.Click, tbAttrTable.Click
        Try
            Dim TableForm As New frmTable()
            TableForm.Text = "WRDB GIS Attribute Table"


            ' The selected layer must exist and be a FeatureLayer; group or category entries fall
            ' through to the warning.
            If Not GISMap.Layers.SelectedLayer Is Nothing Then
                If TypeOf GISMap.Layers.SelectedLayer Is FeatureLayer Then

                    ' The layer's DataSet is cast straight to FeatureSet; if it is some other type
                    ' the cast throws and the Catch reports it.
                    Dim fsTemp As FeatureSet = CType(CType(GISMap.Layers.SelectedLayer, IMapLayer).DataSet, FeatureSet)

                    TableForm.SetShapeFile(fsTemp)

                    ' The same FeatureSet object is assigned back to the layer after the table
                    ' form has been given it, before the form opens modally.
                    CType(GISMap.Layers.SelectedLayer, IMapLayer).DataSet = fsTemp
                    TableForm.ShowDialog(Me)
                Else
                    modCommon.WarningMsg("You can only display attributes from shape file (feature) layers. Please select the layer name associated with a shape file (and not a group or category name).", "", Nothing, False, "WRDB Warning")
                End If
            Else
                modCommon.WarningMsg("Please select the layer first.", "", Nothing, False, "WRDB Warning")
            End If
            TableForm = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuViewData_Click(sender As Object, e As EventArgs) Handles mnuViewData.Click, tbDataTable.Click
        Try
            ' Without a loaded data set there is nothing to bind, so the user is warned and no
            ' form is created.
            If AnimationInfo.dsData Is Nothing Then
                modCommon.WarningMsg("You must open a data table before you can view it.", "", Nothing, False, "WRDB Warning")
                Return
            End If

            Dim TableForm As New frmTable()
            TableForm.SetDataSource(AnimationInfo.dsData)

            TableForm.ShowDialog(Me)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuViewLabels_Click(sender As Object, e As EventArgs) Handles mnuViewLabels.Click, tbLabels.Click
        ' The two check marks are flipped separately instead of one copying the other, and the
        ' saved setting follows tbLabels.
        mnuViewLabels.Checked = Not mnuViewLabels.Checked
        tbLabels.Checked = Not tbLabels.Checked

        ApplicationSettings.GisPointLabelShow = tbLabels.Checked

        ' Only feature layers that already have a LabelLayer are touched; layers without labels
        ' are skipped.
        For Each lyr As IMapLayer In GISMap.Layers
            If TypeOf lyr Is FeatureLayer Then
                With CType(lyr, FeatureLayer)
                    If Not .LabelLayer Is Nothing Then
                        .ShowLabels = ApplicationSettings.GisPointLabelShow

                        .LabelLayer.IsVisible = .ShowLabels
                    End If
                End With
            End If
        Next
        GISMap.Refresh()
    End Sub

    Private Sub mnuViewLegend_Click(sender As Object, e As EventArgs) Handles mnuViewLegend.Click, tbLegend.Click
        ' With neither a data layer nor a grid layer there is no legend to show, so the click is
        ' ignored and the check marks stay as they were.
        If AnimationInfo.DataLayer Is Nothing AndAlso WRDBGridLayer Is Nothing Then Return

        mnuViewLegend.Checked = Not mnuViewLegend.Checked
        tbLegend.Checked = mnuViewLegend.Checked

        picLegend.Visible = mnuViewLegend.Checked

        ' Forces the main table layout to recompute after the legend box is shown or hidden.
        tblMain.PerformLayout()
    End Sub

    Private Sub mnuView_Click(sender As Object, e As EventArgs) Handles _
        mnuZoomWindow.Click, mnuZoomIn.Click, mnuZoomOut.Click, mnuZoomPrevious.Click, mnuZoomExtents.Click, mnuPan.Click, mnuCopyToClipboard.Click, _
        mnuZoomWindow2.Click, mnuZoomIn2.Click, mnuZoomOut2.Click, mnuZoomPrevious2.Click, mnuZoomExtents2.Click, mnuPan2.Click, mnuCopyClipboard2.Click, _
        tbZoomIn.Click, tbZoomWindow.Click, tbZoomOut.Click, tbZoomPrevious.Click, tbZoomExtents.Click, tbPan.Click, tbCopy.Click, mnuViewSelect.Click, mnuSelect2.Click, tbSelect.Click
        Try
            ' Every mode check mark is cleared first, then only the ones for the chosen function
            ' are set again below.
            tbZoomIn.Checked = False : tbZoomOut.Checked = False : tbZoomWindow.Checked = False : tbPan.Checked = False : mnuViewSelect.Checked = False
            mnuZoomIn.Checked = False : mnuZoomOut.Checked = False : mnuZoomWindow.Checked = False : mnuPan.Checked = False : mnuSelect2.Checked = False
            mnuZoomIn2.Checked = False : mnuZoomOut2.Checked = False : mnuZoomWindow2.Checked = False : mnuPan2.Checked = False

            Dim objMap = GISMap

            If sender Is mnuViewSelect Or sender Is mnuSelect2 Or sender Is tbSelect Then
                objMap.ActivateMapFunction(New MapFunctionSelectPan(GISMap))
                mnuViewSelect.Checked = True : mnuSelect2.Checked = True
            ElseIf sender Is mnuZoomWindow Or sender Is mnuZoomWindow2 Or sender Is tbZoomWindow Then
                ' Zoom window and zoom in both put the map in FunctionMode.ZoomIn; only the
                ' zoom-in branch also zooms once straight away.
                objMap.FunctionMode = FunctionMode.ZoomIn
                tbZoomWindow.Checked = True : mnuZoomWindow.Checked = True : mnuZoomWindow2.Checked = True
            ElseIf sender Is mnuZoomIn Or sender Is mnuZoomIn2 Or sender Is tbZoomIn Then
                objMap.FunctionMode = FunctionMode.ZoomIn
                objMap.ZoomIn()
                tbZoomIn.Checked = True : mnuZoomIn.Checked = True : mnuZoomIn2.Checked = True
            ElseIf sender Is mnuZoomOut Or sender Is mnuZoomOut2 Or sender Is tbZoomOut Then
                ' Zoom out zooms immediately, then leaves the map in ZoomOut mode for further
                ' clicks.
                objMap.ZoomOut()
                objMap.FunctionMode = FunctionMode.ZoomOut

                tbZoomOut.Checked = True : mnuZoomOut.Checked = True : mnuZoomOut2.Checked = True
            ElseIf sender Is mnuZoomPrevious Or sender Is mnuZoomPrevious2 Or sender Is tbZoomPrevious Then
                ' Zoom previous and zoom extents do not change the map's function mode; they only
                ' mark Select as checked.
                objMap.ZoomToPrevious()
                mnuViewSelect.Checked = True : mnuSelect2.Checked = True
            ElseIf sender Is mnuZoomExtents Or sender Is mnuZoomExtents2 Or sender Is tbZoomExtents Then
                ZoomExtents()
                mnuViewSelect.Checked = True : mnuSelect2.Checked = True
            ElseIf sender Is mnuPan Or sender Is mnuPan2 Or sender Is tbPan Then
                objMap.FunctionMode = FunctionMode.Pan
                tbPan.Checked = True : mnuPan.Checked = True : mnuPan2.Checked = True
            ElseIf sender Is mnuCopyToClipboard Or sender Is mnuCopyClipboard2 Or sender Is tbCopy Then
                ' Copying leaves every mode check mark cleared by the reset above.
                CopyMap(objMap)
            End If


        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuView_DropDownOpening(sender As Object, e As EventArgs) Handles mnuView.DropDownOpening
        ' Data view needs a loaded data set; the legend needs that or a grid layer, matching the
        ' guard in mnuViewLegend_Click.
        Dim Res = AnimationInfo.dsData IsNot Nothing

        mnuViewData.Enabled = Res
        mnuViewLegend.Enabled = Res Or WRDBGridLayer IsNot Nothing
        mnuViewLabels.Enabled = WRDBStationsLayer IsNot Nothing
    End Sub

    ''' <summary>
    ''' The legend is redrawn both on paint and on resize, so it tracks the picture box size.
    ''' </summary>
    Private Sub picLegend_Paint(sender As Object, e As PaintEventArgs) Handles picLegend.Paint
        DrawLegend()
    End Sub

    Private Sub picLegend_Resize(sender As Object, e As EventArgs) Handles picLegend.Resize
        DrawLegend()
    End Sub

    Friend Sub Progress(Value As Integer, MaxValue As Integer, ProgressText As String)
        ' CBool turns MaxValue into a flag: 0 gives False and any other value, say 100, gives
        ' True; the value itself is not passed on.
        WriteProgress(ProgressText, Value, CBool(MaxValue))
    End Sub

    Private Sub RefreshCriteriaCheckButton()
        ToolTip.SetToolTip(chkMoreCriteria, $"Additional criteria: {MoreCriteria.ToString}\nClick button to show/hide More Criteria panel...".ToFmt)

        ' With 3 extra criteria the caption reads "&More Criteria (3)"; the ampersand makes M the
        ' access key.
        If MoreCriteria.Count > 0 Then
            chkMoreCriteria.Text = $"&More Criteria ({MoreCriteria.Count})"
        Else
            chkMoreCriteria.Text = "&More Criteria"
        End If
    End Sub

    Private Sub ResizeComboBox(cbo As ComboBox, txt As String)
        Dim g = cbo.CreateGraphics()
        ' An extra underscore pads the measured text and the vertical scroll bar width is added so
        ' the text is not clipped by the arrow.
        Dim w = g.MeasureString(txt & "_", cbo.Font).Width() + SystemInformation.VerticalScrollBarWidth
        g.Dispose()

        ' The measured width is a Single and is converted to Integer on assignment.
        cbo.Width = w
    End Sub

    Private Sub SetAnimTimerInterval()
        ' Speed 5 or more runs the timer as fast as possible at 1 ms.
        If AnimationInfo.Speed >= 5 Then
            AnimTimer.Interval = 1
        Else
            ' Speed 4 gives 1 ms, 3 gives 201, 2 gives 401, 1 gives 601 and 0 gives 801 ms.
            AnimTimer.Interval = 1 + (4 - AnimationInfo.Speed) * 200        '200,400,600,800,1000
        End If
    End Sub

    Private Sub tbAnimSpeed_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbAnimSpeed.DropDownItemClicked, mnuViewAnimateSpeed.DropDownItemClicked
        ' sender is late bound, so both dropdowns work here; the clicked item's position becomes
        ' the speed, so item order sets the speed scale.
        Dim index As Integer = sender.DropDownItems.IndexOf(e.ClickedItem)
        AnimationInfo.Speed = index

        SetAnimTimerInterval()

        ' Both the menu and the toolbar dropdown are checked at the same index, which assumes the
        ' two lists have the same items in the same order.
        CheckDropDownItem(mnuViewAnimateSpeed, index)
        CheckDropDownItem(tbAnimSpeed, index)
    End Sub

    Private Sub tbDraw_Click(sender As Object, e As EventArgs) Handles _
     tbDrawArrow.Click, tbDrawLine.Click, tbDrawBox.Click, tbDrawEllipse.Click, tbDrawTextbox.Click, tbDrawColor.Click, tbDrawWidth.Click, tbDrawDeleteAll.Click, tbDrawHideAll.Click, tbDrawShowAll.Click
        ' Each drawing toolbar button only clicks its menu counterpart, so the drawing logic lives
        ' in the menu handlers.
        If sender Is tbDrawArrow Then
            mnuDrawArrow.PerformClick()
        ElseIf sender Is tbDrawLine Then
            mnuDrawLine.PerformClick()
        ElseIf sender Is tbDrawBox Then
            mnuDrawBox.PerformClick()
        ElseIf sender Is tbDrawEllipse Then
            mnuDrawEllipse.PerformClick()
        ElseIf sender Is tbDrawTextbox Then
            mnuDrawTextbox.PerformClick()


        ElseIf sender Is tbDrawDeleteAll Then
            mnuDrawDeleteAll.PerformClick()
        ElseIf sender Is tbDrawShowAll Then
            mnuDrawShowAll.PerformClick()
        ElseIf sender Is tbDrawHideAll Then
            mnuDrawHideAll.PerformClick()


        ElseIf sender Is tbDrawColor Then
            mnuDrawColor.PerformClick()
        ElseIf sender Is tbDrawWidth Then
            mnuDrawWidth.PerformClick()
        End If
    End Sub


    Private Sub tbGraphDepth_Click(sender As Object, e As EventArgs) Handles tbGraphDepth.Click
        mnuGraphDepth.PerformClick()
    End Sub

    Private Sub tbGraphLong_Click(sender As Object, e As EventArgs) Handles tbGraphLong.Click
        mnuGraphLong.PerformClick()
    End Sub

    ''' <summary>
    ''' The toolbar button and the second menu entry both run the main time-series menu item.
    ''' </summary>
    Private Sub tbGraphTS_Click(sender As Object, e As EventArgs) Handles tbGraphTS.Click, mnuGraphTS2.Click
        mnuGraphTS.PerformClick()
    End Sub

    Private Sub tblData_VisibleChanged(sender As Object, e As EventArgs) Handles tblData.VisibleChanged
        ' Both toolbar menu check marks mirror the data panel's visibility, however it was
        ' changed.
        mnuToolbarAnim.Checked = tblData.Visible
        mnuTbAnim.Checked = tblData.Visible
    End Sub

    Private Sub tbWhatsThis_Click(sender As Object, e As EventArgs) Handles tbWhatsThis.Click
        mnuHelpWhatsThis.PerformClick()
    End Sub

    Private Sub trkAnim_MouseDown(sender As Object, e As MouseEventArgs) Handles trkAnim.MouseDown
        ' Grabbing the track bar pauses the animation first, so the timer does not fight the
        ' user's drag.
        tbAnimPause.PerformClick()
    End Sub

    Private Sub trkAnim_ValueChanged(sender As Object, e As EventArgs) Handles trkAnim.ValueChanged
        ' Each track bar value change, from the user or from code, sets the animation time step.
        SetAnimationTimeStep()
    End Sub

#End Region

#Region "Map Events"

    Private Sub WebMap_Progress(Text As String) Handles WebMap.Progress

    End Sub

    Private Sub GISMap_ExtentsChanged(sender As Object, e As EventArgs) Handles GISMap.ViewExtentsChanged
        ' Any change of view extent empties lstCoords.
        lstCoords.Clear()
    End Sub

    Private Sub GISMap_KeyUp(sender As Object, e As KeyEventArgs) Handles GISMap.KeyUp
        If e.KeyCode = Keys.Escape Then
            ' Escape returns the map to plain Select mode.
            GISMap.FunctionMode = FunctionMode.Select
        End If
    End Sub

    Private Sub GISMap_MouseDown(sender As Object, e As MouseEventArgs) Handles GISMap.MouseDown
        Try
            ' The click is converted to map coordinates once, before the mode switch, so every
            ' branch stores projected points.
            Dim pt = GISMap.PixelToProj(e.Location)

            If e.Button = MouseButtons.Left Then

                ' These values equal Keys.Shift and Keys.Control in the Windows Forms Keys enum,
                ' so masking ModifierKeys tests those keys.
                Const SHIFT_FLAG = 65536               ' Flag to set in IF statement that checks state of shift key
                Const CTRL_FLAG = 131072               ' Flag to set in IF statement that checks state of control key

                Dim IsShiftDown As Boolean = (Control.ModifierKeys And SHIFT_FLAG) > 0
                Dim IsCtrlDown As Boolean = (Control.ModifierKeys And CTRL_FLAG) > 0


                Select Case MapMode
                    Case enumMapMode.Select           ' SELECT AND PROFILE
                        ' Shift-click in Select mode starts a cross section with this point as its
                        ' start; a plain click does nothing here.
                        If IsShiftDown Then
                            MapMode = enumMapMode.XSect
                            lstPolygon.Clear()
                            lstPolygon.Add(pt)
                        End If
                    Case enumMapMode.XSect
                        StatusText.Text = "Move mouse to end of cross section and release..."

                        ' In cross-section mode every press restarts the point list, so only the
                        ' latest start point is kept.
                        lstPolygon.Clear()
                        lstPolygon.Add(pt)

                    Case enumMapMode.PolygonCreate, enumMapMode.PolylineCreate, enumMapMode.PolygonSelect, enumMapMode.PolylineSelect
                        StatusText.Text = "Click additional points to form the polygon or polyline; press ESC, double-click, or right-click when finished..."
                        ' Vertices build up across clicks because the list is not cleared here.
                        lstPolygon.Add(pt)

                    Case enumMapMode.PointCreate
                        StatusText.Text = "Add additional points by clicking; press ESC, double-click, or right-click when finished..."

                        lstPolygon.Add(pt)

                    Case enumMapMode.Draw
                        Select Case DrawMode
                            Case enumDrawMode.FirstPoint

                                ' The first point is stored for every draw type: textboxes use it
                                ' as their upper-left corner, two-point shapes as one end.
                                DrawPt1 = pt


                                Select Case DrawType
                                    Case enumDrawType.Textbox, enumDrawType.RedrawTextbox

                                        Dim obj As clsTextboxObj = Nothing

                                        Select Case DrawType
                                            Case enumDrawType.Textbox
                                                Dim entry = frmInputBox.ShowInputBox("Enter the desired text; it will be placed as a multiple lines, with the box auto-sized from the upper left corner you just picked:", "Draw Textbox", "")
                                                ' An empty entry returns with DrawMode still at
                                                ' FirstPoint, so the next click asks for text again.
                                                If entry = "" Then Return

                                                obj = New clsTextboxObj(GISMap, DrawPt1, entry, DrawColor, DrawWidth)
                                                ' Inserting at index 0 keeps the newest drawing
                                                ' first in lstGraphObj.
                                                lstGraphObj.Insert(0, obj)
                                            Case enumDrawType.RedrawTextbox
                                        End Select


                                        GISMap.Refresh()
                                        DrawMode = enumDrawMode.None
                                        GISMap.Cursor = Cursors.Arrow
                                        StatusText.Text = ""

                                    Case Else
                                        ' Shapes other than textboxes need a second click, handled
                                        ' by the SecondPoint branch.
                                        DrawMode = enumDrawMode.SecondPoint
                                End Select

                            Case enumDrawMode.SecondPoint
                                Dim pt2 = pt

                                Dim obj As clsGraphObj = Nothing
                                ' The second click completes an arrow, line, box or ellipse
                                ' spanning DrawPt1 to this point.
                                Select Case DrawType
                                    Case enumDrawType.Arrow : obj = New clsArrowObj(GISMap, DrawPt1, pt2, DrawColor, DrawWidth)
                                    Case enumDrawType.Line : obj = New clsLineObj(GISMap, DrawPt1, pt2, DrawColor, DrawWidth)
                                    Case enumDrawType.Box : obj = New clsBoxObj(GISMap, DrawPt1, pt2, DrawColor, DrawWidth)
                                    Case enumDrawType.Ellipse : obj = New clsEllipseObj(GISMap, DrawPt1, pt2, DrawColor, DrawWidth)
                                End Select

                                lstGraphObj.Insert(0, obj)

                                GISMap.Refresh()
                                DrawMode = enumDrawMode.None
                                GISMap.Cursor = Cursors.Arrow
                                ' After a two-point shape the map returns to Select mode; the
                                ' textbox branch leaves the function mode as it was.
                                GISMap.FunctionMode = FunctionMode.Select
                                StatusText.Text = ""

                        End Select
                End Select
            ElseIf e.Button = MouseButtons.Middle Then

            Else
                ' Any button other than left or middle, such as right, cancels the current
                ' operation.
                CancelOperation()
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Right-click opens the map context menu at the cursor, converted to form client coordinates.
    ''' </summary>
    Private Sub GISMap_MouseDownEvent(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            mnuMap.Show(Me, PointToClient(MousePosition))
        Else
            ' In area-of-interest mode any other button resets AOIDrawingHandle to -1.
            If Mode = enumMode.AreaOfInterest And AOIDrawingHandle <> -1 Then
                AOIDrawingHandle = -1
            End If
        End If
    End Sub

    Private Sub GISMap_MouseLeave(sender As Object, e As EventArgs) Handles GISMap.MouseLeave
        ' The coordinate readout is blanked when the pointer leaves the map.
        StatusCoords.Text = ""
    End Sub

#End Region

End Class
