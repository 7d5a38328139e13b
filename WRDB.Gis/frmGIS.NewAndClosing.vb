' Builds and tears down the GIS map form. The two constructors store the project, table, mode,
' station types and basemap in fields, and the combo handlers rebuild the station list and the
' menu check marks when the data selection changes. Crop turns a screenshot of the form into a
' captioned movie frame. Closing runs in two stages: FormClosing pauses animation, asks
' Cancellation whether stopping is allowed, offers to save, waits for loading and then persists
' window and animation settings; FormClosed saves web map opacity and the recent-files list and
' drops shared references. Escape routes to CancelOperation, which finishes drawing or polygon
' selection before returning the map to pan.
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports WRDB.Data
Imports WRDB.Graph
Imports WRDB.Webmap
Imports System.Threading
Imports System.IO

Partial Public Class frmGIS
    Inherits Form

#Region " Public Variables "

    Public Enum enumMode As Integer
        Normal = 1
        SelectData = 2
        Browse = 3
        ''' <summary>
        ''' Values without an explicit number continue from Browse = 3, so Animate is 4, OutputData
        ''' 5, SelectStations 6 and so on up to GroupedAssessmentMode = 12.
        ''' </summary>
        Animate
        OutputData
        SelectStations
        StationsList
        SelectPolygons
        DisplayStations
        AreaOfInterest
        DataAssessmentMode
        GroupedAssessmentMode
        ' The names the main window passes for the same modes
        Display = DisplayStations
        DatasetAndStations = OutputData
        Selection = SelectStations
        View = SelectStations
        ViewOnly = SelectStations
        DefaultMode = DisplayStations
        KRIGFIT = OutputData
        Empty = Animate
    End Enum
    ''' <summary>
    ''' Set only by the constructors from their mode argument.
    ''' </summary>
    Public Mode As enumMode

    ''' <summary>
    ''' Values follow the order of cboAggregation's items (None, Period of Record, Hour, Day, Month,
    ''' Growing Season, Annual).
    ''' </summary>
    Public Enum enumAggregate As Integer
        ''' <summary>
        ''' Each value plus one is the argument position Choose uses in cbo_SelectedIndexChanged to
        ''' pick the aggregation menu item; for example Month = 4 selects the fifth item,
        ''' mnuAggregateMonth.
        ''' </summary>
        None = 0
        POR = 1
        Hour = 2
        Day = 3
        Month = 4
        Growing = 5
        Annual = 6
    End Enum
    ''' <summary>
    ''' Read by Crop for the caption date and thresholds, and written to the settings store field by
    ''' field when the form closes.
    ''' </summary>
    Public AnimationInfo As structAnimate
    Public DrawColor As Color = Color.Black
    Public DrawWidth As Integer = 1

#End Region
#Region " Private Variables "

    ''' <summary>
    ''' Passed to SaveChangesWarning and SettingsSave when closing with unsaved changes.
    ''' </summary>
    Private GISFileName As String = "" 'contains any valid file name
    ''' <summary>
    ''' Set by CancelOperation and on every closing attempt, and reset at the start of
    ''' cbo_SelectedIndexChanged.
    ''' </summary>
    Private IsCancelled As Boolean = False
    Private LastStatus As String = ""
    Public LoadFile As String = ""
    Friend WRDBGrid As clsGrid = Nothing
#End Region
#Region " New "

    ''' <summary>
    ''' Used when there is no project: WRDBProject stays Nothing and the table and temporary data
    ''' names are empty.
    ''' </summary>
    Public Sub New(_Mode As enumMode, Optional _StationList As List(Of String) = Nothing, Optional _Basemap As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LoadFile = _Basemap
        WRDBProject = Nothing
        ActiveTableName = ""
        TempData = ""
        GISForm = Me
        StationList = _StationList
        ' Empties the list already held instead of replacing it, so any other holder of that same
        ' list sees it emptied too.
        WRDBStationTypes.Clear()
        Mode = _Mode
    End Sub
    'Force any use of frmGIS to provide WRDBProject data.
    Public Sub New(_WRDBProject As clsProject, _TableName As String, _TempData As String, _Mode As enumMode, _WRDBStationTypes As List(Of String), _BaseMap As String, Optional _OutputOption As clsApplicationSettings.enumGisOutputOption = 0)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        WRDBProject = _WRDBProject
        ActiveTableName = _TableName
        TempData = _TempData
        ' Keeps the caller's list by reference, so the Clear in frmGIS_FormClosed also empties the
        ' caller's list.
        WRDBStationTypes = _WRDBStationTypes
        GISForm = Me
        LoadFile = _BaseMap
        Mode = _Mode
        ' The optional output option defaults to the enum value 0.
        OutputOption = _OutputOption

    End Sub

#End Region
#Region " btnHelp_Click "
    Private Sub btnHelp_Click(sender As Object, e As System.EventArgs) Handles btnHelp.Click
        mnuHelpContents.PerformClick()
    End Sub
#End Region
#Region " btnLocation_Click "
    Private Sub btnLocation_Click(sender As Object, e As System.EventArgs) Handles btnLocation.Click
        LocatePlace()
    End Sub
#End Region
#Region " CancelOperation "

    ''' <summary>
    ''' Bound to Escape through frmGIS_KeyPress. Highlighting is cleared first, then shapes drawn so
    ''' far are saved, or a pending time-series or 3D polygon selection is run, and only then is the
    ''' map returned to pan and select mode.
    ''' </summary>
    Private Sub CancelOperation()
        ClearHighlight()
        Select Case MapMode
            Case enumMapMode.Draw, enumMapMode.DrawTableUp, enumMapMode.DrawMore
                SaveShapes()
            Case enumMapMode.TimeSeries, enumMapMode.Img3D
                SelectByPoly()
        End Select
        IsCancelled = True
        GISMap.FunctionMode = DotSpatial.Controls.FunctionMode.Pan
        MapMode = enumMapMode.Select
    End Sub
#End Region
#Region " cboLayerBasemap_SelectedIndexChanged "
    Private Sub cboLayerBasemap_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboLayerBasemap.SelectedIndexChanged
        ' Ignored while the map is disabled, so setting the combo at such a time neither switches
        ' the basemap nor marks the map as modified.
        If GISMap.Enabled Then
            SetBasemap(cboLayerBasemap.Text)
            IsModified = True
        End If
    End Sub
#End Region
#Region " cbo_SelectedIndexChanged "
    ''' <summary>
    ''' One handler serves five combos. It stops any running animation, disables the selection panel
    ''' while it works and re-enables it in Finally, so an early Exit Sub or an exception still
    ''' leaves the panel usable.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(sender As Object, e As System.EventArgs) _
        Handles cboLayer.SelectedIndexChanged, cboStationType.SelectedIndexChanged, cboStatistic.SelectedIndexChanged, _
        cboVariable.SelectedIndexChanged, cboAggregation.SelectedIndexChanged

        Try
            With AnimationInfo
                'Stop the animation
                If .IsAnimating Then
                    .IsAnimating = False
                    AnimTimer.Stop()
                End If

                Using CancellationTokenSourceEx1 As New CancellationTokenSourceEx(Cancellation)

                    'reset Cancel flag since Cancel button was clicked
                    IsCancelled = False
                    GISMap.Focus()
                    tblSelect.Enabled = False

                    If sender Is cboStatistic Then
                        ' Clearing the statistic, as the None aggregation does below, re-enters
                        ' this handler with index -1, and that call only leaves.
                        If cboStatistic.SelectedIndex = -1 Then Exit Sub
                        CheckDropDownItem(mnuDataStatistic, cboStatistic.SelectedIndex)

                    ElseIf sender Is cboAggregation Then
                        ' Index 0 is None, so animation is offered only when data is aggregated.
                        mnuViewAnimate.Enabled = (cboAggregation.SelectedIndex <> 0)
                        mnuViewAnimateSpeed.Enabled = (cboAggregation.SelectedIndex <> 0)

                        ResetAggregate()
                        tblAnim.Enabled = True
                        ' Aggregate is read only after ResetAggregate has run. Period of Record
                        ' gives one value per station, so the animation toolbar is disabled; every
                        ' aggregation except None preselects statistic index 3.
                        Select Case Aggregate
                            Case enumAggregate.None
                                cboStatistic.SelectedIndex = -1
                                cboStatistic.Enabled = False
                            Case enumAggregate.POR
                                tblAnim.Enabled = False
                                cboStatistic.SelectedIndex = 3
                                cboStatistic.Enabled = True
                            Case Else
                                cboStatistic.SelectedIndex = 3
                                cboStatistic.Enabled = True
                        End Select
                        ' The menu lists Period of Record before None, so the item is picked by
                        ' the enum value rather than used as the menu index.
                        CheckDropDownItem(mnuDataAggregation, CType(Choose(CInt(Aggregate) + 1, mnuAggregateNone, mnuAggregatePOR, mnuAggregateHour, mnuAggregateDay, mnuAggregateMonth, mnuAggregateGrowing, mnuAggregateAnnual), ToolStripMenuItem))

                    ElseIf sender Is cboLayer Then
                        ' The animation station list is rebuilt from scratch from the data layer's
                        ' attribute table each time the layer changes.
                        .StationList.Clear()

                        Select Case .DataLinkageType
                            Case enumLinkageType.StationID, enumLinkageType.SegmentNum, _
                                enumLinkageType.Metadata
                                ' A missing linkage column gives -1, and the list then stays
                                ' empty; null cells become an empty string, which is added once
                                ' like any other ID.
                                Dim ixcolumn As Integer = modGIS.GetFieldIndex(CType(.DataLayer, FeatureLayer).DataSet.DataTable, .DataAttribute)
                                If ixcolumn <> -1 Then
                                    For row As Integer = 0 To CType(.DataLayer, FeatureLayer).DataSet.Features.Count - 1
                                        Dim StationID As String = CStr(modCommon.TestNull(CType(.DataLayer, FeatureLayer).DataSet.DataTable.Rows(row).Item(ixcolumn), ""))
                                        If Not .StationList.Contains(StationID) Then .StationList.Add(StationID)
                                    Next
                                End If
                            Case enumLinkageType.ParseIJK, enumLinkageType.IJKtoIJK
                                'populate the list of stations based on I, J Columns
                                For row As Integer = 0 To CType(.DataLayer, FeatureLayer).DataSet.Features.Count - 1
                                    ' IDs take the form I,J with the layer number appended; for
                                    ' example I=3, J=7 and layer text "2" give "3,7,2". Val reads
                                    ' only a leading number, so text that does not start with a
                                    ' digit appends 0.
                                    Dim StationID As String = String.Format("{0},{1}", _
                                        modCommon.TestNull(CType(.DataLayer, FeatureLayer).DataSet.DataTable.Rows(row).Item("I"), ""), _
                                        modCommon.TestNull(CType(.DataLayer, FeatureLayer).DataSet.DataTable.Rows(row).Item("J"), ""))
                                    If cboLayer.Text <> "" Then
                                        StationID &= "," & Val(cboLayer.Text)
                                    End If
                                    If Not .StationList.Contains(StationID) Then .StationList.Add(StationID)
                                Next
                        End Select
                        ' Sorted as strings, so "10,1" comes before "2,1".
                        .StationList.Sort()

                        CheckDropDownItem(mnuDataLayer, cboLayer.SelectedIndex)

                    ElseIf sender Is cboVariable Then
                        CheckDropDownItem(mnuDataVariable, cboVariable.SelectedIndex)

                        ' The criteria panel is reinitialised only while it is shown, and it is
                        ' filtered to the variable name before the dash separator.
                        If chkMoreCriteria.Visible AndAlso chkMoreCriteria.Checked Then
                            'Also ensure only the relevant parameters (ie. with valid data
                            'for the selected variable) are shown in the controls dropdown
                            WriteProgress("Refreshing More Criteria panel...")
                            ctlMoreCriteria.Initialize(WRDBProject, clsProject.SelectedData, MoreCriteria, True, ApplicationSettings.GisQuickList, "", SplitString(cboVariable.Text, DashSeparator, False, True)(0))
                            WriteProgress("")
                        End If

                    Else 'just in case a new control is added and not written for
                        ' Station type changes need no extra work here; the animation stop and the
                        ' panel toggling above still apply.
                        Select Case True
                            Case sender Is cboStationType
                        End Select
                    End If

                End Using

            End With

        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, WRDBProject)
        Finally
            tblSelect.Enabled = True
        End Try
    End Sub
#End Region
#Region " CheckDropDownItem "
    ''' <summary>
    ''' Checks the item at Index and unchecks all others; an Index of -1 or out of range leaves
    ''' every item unchecked. The parameter is typed Object, so DropDownItems is resolved at run
    ''' time, and every drop-down item must be a ToolStripMenuItem because each one is cast.
    ''' </summary>
    Private Sub CheckDropDownItem(ParentMenuItem As Object, Index As Integer)

        For iIndex As Integer = 0 To ParentMenuItem.DropDownItems.Count - 1
            CType(ParentMenuItem.DropDownItems(iIndex), ToolStripMenuItem).Checked = (iIndex = Index)
        Next

    End Sub

    ''' <summary>
    ''' Matches by object identity instead of position, for menus whose order differs from their
    ''' combo, as with aggregation.
    ''' </summary>
    Private Sub CheckDropDownItem(ParentMenuItem As ToolStripMenuItem, DropDownItem As ToolStripMenuItem)

        For iIndex As Integer = 0 To ParentMenuItem.DropDownItems.Count - 1
            CType(ParentMenuItem.DropDownItems(iIndex), ToolStripMenuItem).Checked = (ParentMenuItem.DropDownItems(iIndex) Is DropDownItem)
        Next

    End Sub

#End Region
#Region " chkMoreCriteria_CheckedChanged "

    ''' <summary>
    ''' The criteria control is filled only the first time it is shown, or while MoreCriteria is
    ''' empty; later toggles just show or hide it and keep the user's choices. Layout is suspended
    ''' so the panel resizes in one pass.
    ''' </summary>
    Private Sub chkMoreCriteria_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkMoreCriteria.CheckedChanged

        ' save the state of the form before making changes
        Me.SuspendLayout()
        Me.tblSelect.SuspendLayout()

        If chkMoreCriteria.Checked Then
            If MoreCriteria Is Nothing OrElse MoreCriteria.Count = 0 Then
                'populate the list of advanced options
                WriteProgress("Refreshing More Criteria panel...")
                ctlMoreCriteria.Initialize(WRDBProject, clsProject.SelectedData, MoreCriteria, True, ApplicationSettings.GisQuickList, "", SplitString(cboVariable.Text, DashSeparator, False, True)(0))
                WriteProgress("")
            End If
        End If

        ctlMoreCriteria.Visible = chkMoreCriteria.Checked
        Me.tblSelect.ResumeLayout()
        Me.ResumeLayout() ' restore the form's appearance
    End Sub

#End Region
#Region " ClearHighlight "
    ''' <summary>
    ''' Does nothing when no feature layer is active.
    ''' </summary>
    Public Sub ClearHighlight()
        If ActiveFeatureLayer IsNot Nothing Then ActiveFeatureLayer.UnSelectAll()
    End Sub
#End Region
#Region " ClearSelection "
    ''' <summary>
    ''' Layers that are not feature layers have no selection and are skipped.
    ''' </summary>
    Private Sub ClearSelection(ByVal lyr As Layer)

        If TypeOf lyr Is FeatureLayer Then
            CType(lyr, FeatureLayer).UnSelectAll()
        End If

    End Sub

#End Region
#Region " Crop "

    ''' <summary>
    ''' Takes a bitmap of the whole form and returns the map area, extended to the legend when it is
    ''' visible, with a caption drawn in the top-left corner. It returns Nothing after reporting an
    ''' error, so callers must allow for that.
    ''' </summary>
    Private Function Crop(ByVal bmForm As Bitmap) As Bitmap
        Try

            ' A minimized form has nothing on screen to copy, so it is restored after the warning.
            If Me.WindowState = FormWindowState.Minimized Then
                WarningMsg("You cannot capture a movie if the form is minimized!", "", Nothing, False, "WRDB Warning")
                WindowState = FormWindowState.Normal
            End If

            'got the right edge of the legend, or of the map if the legend is hidden
            Dim intRight As Integer
            If picLegend.Visible Then
                intRight = picLegend.PointToScreen(New Point(picLegend.Width, picLegend.Height)).X
            Else
                intRight = GISMap.PointToScreen(New Point(GISMap.Width, GISMap.Height)).X
            End If

            'got the width and height of the client area of the form(minus menus, toolbars, statusbar etc..))
            Dim intWidth As Integer = intRight - (GISMap.PointToScreen(New Point(0, 0)).X)
            Dim intheight As Integer = GISMap.Height

            'translate the upper-left point of the client area into the form description(remember the X, Y 'properties of the control contains 0, 0 for the form property)
            Dim curX As Integer = (GISMap.PointToScreen(GISMap.Location).X) - (Me.Location.X)

            'got the width of the titlebar and the menu of the form(take the bigger one)
            Dim curY As Integer = (GISMap.PointToScreen(GISMap.Location).Y) - (Me.Location.Y)

            ' Odd sizes are rounded up to even; for example a width of 801 becomes Ceiling(400.5)
            ' * 2 = 802.
            If intWidth Mod 2 <> 0 Then intWidth = CInt(System.Math.Ceiling(intWidth / 2) * 2)
            If intheight Mod 2 <> 0 Then intheight = CInt(System.Math.Ceiling(intheight / 2) * 2)

            'create new bitmap with the width and height of the client area of the form
            Dim bmCropped As New Bitmap(intWidth, intheight)

            'got the graphics object of the new bitmap
            Dim g As Graphics = Graphics.FromImage(bmCropped)

            'create rectangle source and destination
            Dim rectDest As New Rectangle(0, 0, intWidth, intheight)
            ' The source rectangle is the map's offset relative to the form's top-left corner,
            ' because bmForm is a picture of the whole form.
            Dim rectSource As New Rectangle(New Point(curX, curY), New Size(intWidth, intheight))

            'draw the new image using the original, passes the rectangles in
            g.DrawImage(bmForm, rectDest, rectSource, GraphicsUnit.Pixel)

            ' Bold, at the legend's own point size.
            Dim m_font As New Font(picLegend.Font.FontFamily, CSng(picLegend.Font.SizeInPoints * 1.0), FontStyle.Bold, GraphicsUnit.Point)
            Dim drawFormat As New StringFormat
            drawFormat.Alignment = StringAlignment.Near
            drawFormat.LineAlignment = StringAlignment.Near

            ' An example caption: "<statistic> of <variable> aggregated by Daily: <date>".
            ' Thresholds are appended only for the Threshold scaling option and when not NaN.
            Dim DateSpecs As String = String.Format("{0}{1}{2}: {3:" & MyDateTimeFormat & "}{4}", _
                  IIf(cboStatistic.SelectedIndex = -1, "", cboStatistic.Text & " of "), _
                  cboVariable.Text.Split({DashSeparator}, StringSplitOptions.None)(0), _
                IIf(cboAggregation.Text = "None", "", " aggregated by " & cboAggregation.Text), _
                AnimationInfo.ThisDate, _
                IIf(AnimationInfo.ScalingOption <> enumScalingOption.Threshold OrElse Double.IsNaN(AnimationInfo.MinThresholdValue), "", "; Min color threshold=" & AnimationInfo.MinThresholdValue) & _
                IIf(AnimationInfo.ScalingOption <> enumScalingOption.Threshold OrElse Double.IsNaN(AnimationInfo.MaxThresholdValue), "", "; Max color threshold=" & AnimationInfo.MaxThresholdValue))

            ' A width of 0 sets no wrapping limit, so the caption is measured as a single block.
            Dim stringSize As SizeF = g.MeasureString(DateSpecs, m_font, 0, drawFormat)

            'Opaque rectangle to overlay onto image
            g.FillRectangle(New SolidBrush(GISMap.BackColor), 0, 0, stringSize.Width + 1, stringSize.Height + 1)
            'Draw two texts to make a shadow effect
            If BackgroundColor = Color.Black.Name Then
                g.DrawString(DateSpecs, m_font, Brushes.Black, New Point(1, 1), drawFormat)
                g.DrawString(DateSpecs, m_font, Brushes.White, New Point(0, 0), drawFormat)
            Else
                g.DrawString(DateSpecs, m_font, Brushes.White, New Point(1, 1), drawFormat)
                g.DrawString(DateSpecs, m_font, Brushes.Black, New Point(0, 0), drawFormat)
            End If

            'return the new cropped bitmap
            Return bmCropped

        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
            Return Nothing
        End Try

    End Function

#End Region
#Region " CustomizeToolStripMenuItem_Click "
    ''' <summary>
    ''' Opens a modal toolbar editor for tbMain and disposes it as soon as the dialog returns.
    ''' </summary>
    Private Sub CustomizeToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles mnuCustomize.Click
        Dim frmTool As New WRDB.Controls.frmToolbar(tbMain, False)
        frmTool.ShowDialog(Me)
        frmTool.Dispose()
    End Sub
#End Region
#Region " EnableAnim "

    ''' <summary>
    ''' Enables or disables the animation navigation controls and the selection panel together.
    ''' </summary>
    Private Sub EnableAnim(ByVal tf As Boolean)
        trkAnim.Enabled = tf
        tbAnimBeg.Enabled = tf
        tbAnimEnd.Enabled = tf
        tbAnimNext.Enabled = tf
        tbAnimPrev.Enabled = tf
        tblSelect.Enabled = tf
    End Sub

#End Region
#Region " frmGIS_DragEnter "
    Private Sub frmGIS_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter

        ' Only the first dropped file is checked. ToUpper makes the test ignore case, so "map.shp"
        ' is accepted; drags that carry no files leave Effect unchanged.
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim ext As String = Path.GetExtension(CStr(e.Data.GetData(DataFormats.FileDrop)(0))).ToUpper
            If ext = ".GIS" OrElse ext = ".SHP" Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If

    End Sub
#End Region
#Region " frmGIS_FormClosed "
    Private Sub frmGIS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles Me.FormClosed
        ' Runs after closing can no longer be cancelled, so these values are saved only for a form
        ' that really closes.
        SaveSetting("WRDB6", "WebMap", "Opacity", CStr(WebMap.Opacity))
        mru.SaveToRegistry()

        'dispose of any simple things.
        If dtResults IsNot Nothing Then dtResults.Dispose()
        ' Drops the reference the constructors set.
        GISForm = Nothing

        If WRDBStationTypes IsNot Nothing Then WRDBStationTypes.Clear()

        ' Detaches the thread exception handler, so later exceptions no longer reach this closed
        ' form.
        RemoveHandler Application.ThreadException, AddressOf ThreadExceptionHandler
    End Sub
#End Region
#Region " frmGIS_FormClosing "
    Private Sub frmGIS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles Me.FormClosing

        ' Animation is paused before anything else, so no timer ticks happen while the user is
        ' being prompted.
        tbAnimPause.PerformClick()
        ' When Cancellation reports that running work cannot be stopped, the close is refused and
        ' nothing is saved.
        If Not Cancellation.IsOKtoCancel Then
            e.Cancel = True
        Else
            Cancellation.CancelAll()

            If IsModified And GISMap.Layers.Count > 0 Then

                ' No prompt is shown when the only layer on the map is the stations layer.
                If GISMap.Layers.Count <> 1 OrElse WRDBStationsLayer Is Nothing Then
                    'Prompt if existing unsaved data for this form
                    Select Case SaveChangesWarning(GISFileName)
                        Case DialogResult.Cancel
                            e.Cancel = True
                        Case DialogResult.Yes
                            ' A failed save cancels the close, so the changes are not lost.
                            e.Cancel = Not SettingsSave(GISFileName, False)
                        Case DialogResult.No
                            'Continues closing, freeing resources
                        Case Else
                    End Select
                End If
            End If

            If e.Cancel Then
                IsCancelled = True
            Else
                IsCancelled = True
                ' Polls every half second while pumping messages, so loading can finish and clear
                ' IsLoading before rendering is cancelled.
                While IsLoading
                    Application.DoEvents()
                    Thread.Sleep(500) '1/2 second
                End While

                CancelRendering()

                ' Splitters, aggregation, background and animation colour settings are stored
                ' under "WRDB6" with the form's name as the section.
                SaveWindowPos("WRDB6", Me)

                SaveSetting("WRDB6", Me.Name, "SplitMainCollapsed", splitMain.IsCollapsed)
                SaveSetting("WRDB6", Me.Name, "SplitMainDistance", splitMain.ExpandedDistance)
                SaveSetting("WRDB6", Me.Name, "SplitInfoDistance", splitInfo.SplitterDistance)
                SaveSetting("WRDB6", Me.Name, "Aggregate", Aggregate)
                SaveSetting("WRDB6", Me.Name, "BackgroundColor", BackgroundColor)
                With AnimationInfo
                    ' Exactly five animation colours are stored, by colour name, as Colors(0)
                    ' through Colors(4).
                    For iIndex As Integer = 0 To 4
                        SaveSetting("WRDB6", Me.Name, "Colors" & String.Format("({0})", iIndex), .Colors(iIndex).Name)
                    Next
                    SaveSetting("WRDB6", Me.Name, "InvertColor", .InvertColor)
                    SaveSetting("WRDB6", Me.Name, "MinThresholdValue", .MinThresholdValue)
                    SaveSetting("WRDB6", Me.Name, "MaxThresholdValue", .MaxThresholdValue)
                    'set number of color steps between min and max values
                    SaveSetting("WRDB6", Me.Name, "NumCategories", .NumCategories)
                    SaveSetting("WRDB6", Me.Name, "ScalingOption", .ScalingOption)
                    SaveSetting("WRDB6", Me.Name, "OverrideScheme", .OverrideScheme)
                    SaveSetting("WRDB6", Me.Name, "LegendFontSize", .LegendFontSize)
                End With

            End If
        End If
    End Sub
#End Region
#Region " frmGIS_KeyPress "
    Private Sub frmGIS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Enter in the location box looks up the place and stops the key from going further;
        ' Escape, character 27, cancels the current map operation.
        If txtLocation.Focused And e.KeyChar = ControlChars.Cr Then
            LocatePlace()
            e.Handled = True
        ElseIf e.KeyChar = ChrW(27) Then
            CancelOperation()
        End If
    End Sub
#End Region

End Class
