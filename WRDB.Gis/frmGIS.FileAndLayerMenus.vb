' Handles the GIS form's menu and toolbar commands for opening and closing an attached data table,
' starting a new map, printing, saving, managing map layers, tiling graph windows and showing
' help. The data table, its map layer and its result and vector collections live in AnimationInfo;
' the open, close and new handlers fill or reset those fields together, so they stay consistent
' with each other. A data file can only be attached once the map holds at least one layer.
' Handlers that change layers or the basemap set IsModified, which the new-map handler checks
' before asking whether to save. Most handlers catch exceptions and report them through
' frmError.ErrorMsg rather than letting them escape the event.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports System.IO
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Graph
Imports WRDB.Graph.clsGraph.enumXAxisValueType
Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "  Map Data Editing and Creation"

    ''' <summary>
    ''' The chosen geometry only switches MapMode, which drives what the map does next. If the
    ''' dialog returns anything other than the three options, such as a cancel, MapMode stays as it
    ''' was.
    ''' </summary>
    Private Sub mnuEditLayerCreateVector_Click(sender As Object, e As System.EventArgs) Handles mnuLayerEditCreateVector.Click

        Select Case frmSelectOption.SelectOption(Me, "Create Vector Layer", "Select the type of vector layer to create and digitize the first shape. Right-click or press ESC when done and save the shape file.", "", {"Polygon", "Polyline", "Points"})
            Case frmSelectOption.enumResult.Opt1
                MapMode = enumMapMode.PolygonCreate
            Case frmSelectOption.enumResult.Opt2
                MapMode = enumMapMode.PolylineCreate
            Case frmSelectOption.enumResult.Opt3
                MapMode = enumMapMode.PointCreate
        End Select

    End Sub

#End Region

#Region "  Map Main Menu Events"

    Private Sub mnuFileClose_Click(sender As Object, e As EventArgs) Handles tbClose.Click, mnuDataClose.Click

        ' Nothing happens unless a data table is attached and the user answers OK. The variable
        ' box is set to "None" and the polygons redrawn before the data layer is removed and the
        ' table disposed.
        Try
            With AnimationInfo
                If .dsData IsNot Nothing AndAlso WarningMsg("Are you sure you want to close the data table and detach it from the shape file?", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                    cboVariable.Text = "None"
                    RefreshPolygons()
                    If .DataVectorLayer IsNot Nothing Then GISMap.Layers.Remove(.DataVectorLayer)
                    .DataVectorLayer = Nothing
                    .dsData.Dispose()
                    .dsData = Nothing

                    .DataLayerName = ""
                    .DataAttribute = ""
                    ' -1 is the value this form uses for "no data handle"; the new-map and
                    ' failed-open paths reset it the same way.
                    .DataHandle = -1

                    If .CurrentResults IsNot Nothing Then .CurrentResults.Clear()
                    .CurrentResults = Nothing
                    If .CurrentVectors IsNot Nothing Then .CurrentVectors.Clear()
                    .CurrentVectors = Nothing
                    picLegend.Visible = False
                    mnuViewLegend.Checked = False
                    tbLegend.Checked = False
                    tblData.Visible = False
                    cboVariable.Items.Clear()
                    tbClose.Enabled = False
                    tbLegend.Enabled = False
                    tbDataTable.Enabled = False
                    ' Forces a collection right after the result and vector collections and the
                    ' dataset have been released.
                    GC.Collect()
                End If
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuFileNew_Click(sender As Object, e As EventArgs) Handles mnuFileNew.Click

        Dim Result As DialogResult, Map As Map

        Map = GISMap

        ' The save prompt appears only when the map is modified and has layers. Yes saves and
        ' aborts the new map if saving fails, No discards the changes, and any other answer
        ' cancels.
        If IsModified And GISMap.Layers.Count > 0 Then
            ' Examples: one layer that is the WRDB stations layer skips the prompt; one layer with
            ' no stations layer set prompts; two layers always prompt.
            If GISMap.Layers.Count <> 1 OrElse WRDBStationsLayer Is Nothing Then
                Result = SaveChangesWarning(GISFileName)
                Select Case Result
                    Case DialogResult.Yes
                        If SettingsSave(GISFileName, False) = False Then Exit Sub
                    Case DialogResult.No

                    Case Else
                        Exit Sub
                End Select
            End If
        End If
        ' The stations reference is cleared before the layers, so the form no longer holds a layer
        ' that has been removed from the map.
        WRDBStationsLayer = Nothing
        Map.Layers.Clear()
        SetBasemap("None")
        picLegend.Visible = False
        ' The project projection returns to geographic WGS 1984, the same default used when the
        ' last layer is removed.
        ProjectProjection = KnownCoordinateSystems.Geographic.World.WGS1984
        GISFileName = ""

        ResetTitleBar()

        ' Every data-linkage setting is reset, so the next data file starts from defaults rather
        ' than from the previous table's vector and arrow options.
        With AnimationInfo
            .CurrentVectors = Nothing
            .DataLayerName = ""
            .DataAttribute = ""
            .DataHandle = -1
            .DataShowVectors = False
            .DataXParm = ""
            .DataYParm = ""
            .DataArrowLength = 0
            .DataArrowColor = Color.Black
            If .dsData IsNot Nothing Then .dsData.Dispose()
            .dsData = Nothing
        End With
        tblData.Visible = False
        Map = Nothing

    End Sub

    Private Sub mnuFileOpen_Click(sender As Object, e As EventArgs) Handles tbOpen.Click, mnuDataOpen.Click, mnuDataOpenTable.Click

        Try
            ' Data is mapped onto an existing layer, so with an empty map the handler warns and
            ' stops.
            If GISMap.Layers.Count = 0 Then
                WarningMsg("You cannot open a data file until you open a GIS polygon shape file to which the data will be mapped.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If
            Dim Filename As String = ""

            ' The "open table" item skips the file dialog and leaves Filename empty, passing an
            ' empty name on to AssignData.
            If sender IsNot mnuDataOpenTable Then
                Dim dlgOpen As New OpenFileDialog
                dlgOpen.AddExtension = True
                dlgOpen.CheckFileExists = True
                dlgOpen.CheckPathExists = True
                dlgOpen.DefaultExt = ".bmd"
                dlgOpen.Filter = "All Data Formats|*.bmd;*.bmd2;*.db;*.txt;*.csv;*.dbf;*.mdb;*.sdb;*.xls*;*.sdb;*.fdb;*.sdf;*.out;*.air|Binary Modeling Data Files|*.bmd|Binary Modeling Data Files Ver 2|*.bmd2|Paradox Tables|*.db|Tab-delimited Text Files|*.txt|Comma-separated Text Files|*.csv|dBase Tables|*.dbf|Access Database Files|*.mdb|SQLite Database Files|*.sdb|Excel Spreadsheet Files|*.xls*|LSPC Output Files|*.out|LSPC Input Files|*.air|EFDC Output Files|*.out"
                ' The filter index is stored under this form's name and restored the next time the
                ' dialog opens.
                dlgOpen.FilterIndex = GetSetting("WRDB6", Name, "FileFilter", 0)
                dlgOpen.InitialDirectory = GetSetting("WRDB6", "General", "LastOpenDir")
                dlgOpen.Title = "Open Data File"
                If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
                    SaveSetting("WRDB6", Name, "FileFilter", dlgOpen.FilterIndex)
                    ' If the chosen file does not exist, the handler quits silently without
                    ' changing any data state.
                    If My.Computer.FileSystem.FileExists(dlgOpen.FileName) = False Then
                        dlgOpen.Dispose()
                        Exit Sub
                    Else
                        Filename = dlgOpen.FileName
                    End If
                Else
                    dlgOpen.Dispose()
                    Exit Sub
                End If
                dlgOpen = Nothing
            End If
            ' The last-used folder is saved only when a file was actually picked.
            If Filename <> "" Then SaveSetting("WRDB6", "General", "LastOpenDir", Path.GetDirectoryName(Filename))

            With AnimationInfo
                ' Both thresholds are cleared to NaN before each load.
                .MinThresholdValue = Double.NaN
                .MaxThresholdValue = Double.NaN
                ' If AssignData fails, every linkage field is reset and the dataset disposed, and
                ' the close, legend and data-table toolbar buttons are left as they were. They are
                ' enabled only after a successful load.
                If AssignData(Filename, "", "", enumLinkageType.StationID, AnimationInfo.DataShowVectors, AnimationInfo.DataXParm, AnimationInfo.DataYParm, AnimationInfo.DataArrowLength, AnimationInfo.DataArrowColor, True) = False Then
                    .DataLayerName = ""
                    .DataAttribute = ""
                    .DataField = ""
                    .DataHandle = -1
                    .CurrentVectors = Nothing
                    .DataShowVectors = False
                    .DataXParm = ""
                    .DataYParm = ""
                    .DataArrowLength = 0
                    .DataArrowColor = Color.Black
                    If .dsData IsNot Nothing Then .dsData.Dispose()
                    .dsData = Nothing
                    Exit Sub
                End If
            End With
            tbClose.Enabled = True
            tbLegend.Enabled = True
            tbDataTable.Enabled = True
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuFilePrint_Click(sender As Object, e As EventArgs) Handles mnuFilePrint.Click

        Dim dlgLayout As LayoutForm
        ' The layout form is bound to the live map control, so it prints the map as it currently
        ' appears.
        dlgLayout = New LayoutForm With {.Text = "WRDB GIS Print Layout", .MapControl = GISMap}
        dlgLayout.ShowDialog(Me)
        dlgLayout.Dispose()

    End Sub

    Private Sub mnuFileSaveGroupAs_Click(sender As Object, e As EventArgs) Handles mnuFileSaveGroupAs.Click, tbSaveAs.Click

        ' Save As passes True where plain Save passes False. The file name joins the recent-file
        ' list only when SettingsSave returns True.
        If SettingsSave(GISFileName, True) Then mru.AddFile(GISFileName)

    End Sub

    Private Sub mnuFileSaveGroup_Click(sender As Object, e As EventArgs) Handles mnuFileSaveGroup.Click, tbSave.Click

        SettingsSave(GISFileName, False)

    End Sub

#End Region

#Region "  Map Graph Menu Events"

    Private Sub mnuGraphArrange_Click(sender As Object, e As EventArgs) Handles mnuGraphArrange.Click

        Dim Left As Integer, Top As Integer, Height As Integer, i As Integer, Rec As Rectangle, Width As Integer

        Try
            ' Tiling: the main form takes the left half of the screen's working area at full
            ' height. Each graph takes the right half, with height equal to the working height
            ' divided by the graph count. Example: a 1920x1040 area with 3 graphs gives the main
            ' form 960x1040 and graphs at top 0, about 347 and about 693, each about 347 high.
            If GraphForms.Count > 0 Then
                ' The form is restored to Normal first so that the new location and size take
                ' effect.
                WindowState = FormWindowState.Normal
                Location = New Point(0, 0)
                With My.Computer.Screen
                    Rec = .WorkingArea
                    Width = Rec.Width / 2
                    Rec = .WorkingArea
                    Height = Rec.Height
                End With
                Size = New Size(Width, Height)
                For i = 0 To GraphForms.Count - 1
                    With GraphForms(i)
                        ' Clearing MinimumSize lets each graph shrink to its share of the screen
                        ' height when many graphs are open.
                        .MinimumSize = New Size(0, 0)
                        .ShowGraphControls(False)
                        With My.Computer.Screen
                            Rec = .WorkingArea
                            Left = Rec.Width / 2
                            Rec = .WorkingArea
                            Top = (Rec.Height * i) / GraphForms.Count
                            GraphForms(i).Location = New Point(Left, Top)
                            Rec = .WorkingArea
                            Width = Rec.Width / 2
                            Rec = .WorkingArea
                            Height = Rec.Height / (GraphForms.Count + 0)
                        End With
                        .Size = New Size(Width, Height)
                    End With
                Next
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuGraphCloseAll_Click(sender As Object, e As EventArgs) Handles mnuGraphCloseAll.Click

        Try
            ' Every open graph form is asked to close.
            For Each frm In GraphForms()
                frm.Close()
            Next
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuGraph_DropDownOpening(sender As Object, e As EventArgs) Handles mnuGraph.DropDownOpening

        ' Arrange and Close All are enabled only while at least one graph form exists.
        mnuGraphArrange.Enabled = Me.GraphForms.Count > 0
        mnuGraphCloseAll.Enabled = Me.GraphForms.Count > 0

    End Sub

#End Region

#Region "  Map Help Menu Events"

    Private Sub mnuHelpWhatsThis_Click(sender As Object, e As System.EventArgs) Handles mnuHelpWhatsThis.Click

        Dim Checked As Boolean

        ' The item's current check state decides the mode. Turning "What's This" on hides the
        ' minimize and maximize boxes and shows the help button, because WinForms shows a caption
        ' help button only when both boxes are off. The toolbar button mirrors the menu item.
        Checked = CType(sender, ToolStripMenuItem).Checked

        MinimizeBox = Checked
        MaximizeBox = Checked
        HelpButton = Not Checked
        CType(sender, ToolStripMenuItem).Checked = Not Checked
        tbWhatsThis.Checked = Not Checked

    End Sub

    Private Sub mnuHelp_Click(sender As Object, e As EventArgs) Handles mnuHelpContents.Click, mnuHelpWeb.Click, mnuHelpEMail.Click, mnuHelpAbout.Click

        Try
            ' The action is chosen by the item's position in the Help drop-down. Positions 0, 3, 4
            ' and 6 are handled and any other shows a not-implemented warning, so reordering the
            ' menu changes which action runs.
            Select Case mnuHelp.DropDownItems.IndexOf(CType(sender, ToolStripItem))
                Case 0
                    WRDB.Controls.modHelp.ShowHelp(WRDB.Controls.modHelp.enumHelpManuals.WRDB, WRDB.Controls.modHelp.enumHelpTopics.GIS)
                Case 3
                    WRDB.Data.StartProcess("http://www.waterdata.example", Nothing)
                Case 4
                    WRDB.Data.StartProcess("mailto:support@waterdata.example", Nothing)
                Case 6
                    Dim dlgAbout = New frmAbout
                    dlgAbout.ShowDialog(Me)
                    dlgAbout.Dispose()
                Case Else
                    WarningMsg("This is not yet implemented.", "", Nothing, False, "WRDB Warning")
            End Select
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

#End Region

#Region "  Map Layer Menu Events"

    Private Sub mnuLayerAdd_Click(sender As Object, e As EventArgs) Handles mnuLayerAdd2.Click, tbLayerAdd.Click, mnuLayerAdd.Click

        Try
            Dim dlgOpen As New OpenFileDialog

            ' The dialog opens in the last folder used for adding layers, falling back to
            ' LayerDirectory.
            dlgOpen.InitialDirectory = GetSetting("WRDB6", Name, "AddLayer", LayerDirectory)
            dlgOpen.Filter = DataManager.DefaultDataManager.DialogReadFilter
            dlgOpen.AddExtension = True
            dlgOpen.CheckFileExists = True
            dlgOpen.DefaultExt = ".shp"
            dlgOpen.Multiselect = True
            dlgOpen.Title = "Select GIS Layer(s) to Add"
            If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
                Dim Group As IMapGroup
                ' The remembered folder is taken from the first selected file.
                SaveSetting("WRDB6", Name, "AddLayer", Path.GetDirectoryName(dlgOpen.FileName))
                For Each File As String In dlgOpen.FileNames
                    Group = Nothing
                    ' Each file goes into the selected group itself, or into the parent of a
                    ' selected layer. If nothing suitable is selected, it goes to the top level of
                    ' the map frame.
                    If GISMap.Layers.SelectedLayer IsNot Nothing Then
                        If TypeOf GISMap.Layers.SelectedLayer Is MapGroup Then
                            Group = CType(GISMap.Layers.SelectedLayer, IMapGroup)
                        ElseIf GISMap.Layers.SelectedLayer.LegendType = LegendType.Layer Then
                            Group = GISMap.Layers.SelectedLayer.GetParentItem
                        End If
                    End If
                    If Group Is Nothing Then Group = GISMap.MapFrame
                    AddLayer(File, Group, False)
                Next
            End If
            dlgOpen.Dispose()
            dlgOpen = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuLayerBasemapOpacity_Click(sender As Object, e As EventArgs) Handles mnuLayerBasemapOpacity.Click

        Dim Answer As String
        Answer = InputBox("Enter the desired opacity to be used for all basemaps from 1 to 100. 100 is fully opaque (you cannot see through it).", "Basemap Opacity", CStr(WebMap.Opacity))
        ' Only values above 0 and up to 100 are accepted. Cancel returns "", and Val of "" or of
        ' non-numeric text is 0, so the opacity stays unchanged; "150" is also rejected.
        If Val(Answer) > 0 And Val(Answer) <= 100 Then
            WebMap.Opacity = Val(Answer)
        End If

    End Sub

    Private Sub mnuLayerBasemap_DropDownItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuLayerBasemap.DropDownItemClicked

        ' The first two drop-down items are skipped; only items from index 2 onward are treated as
        ' basemap names.
        If mnuLayerBasemap.DropDownItems.IndexOf(e.ClickedItem) > 1 Then
            SetBasemap(e.ClickedItem.Text)
            IsModified = True
        End If

    End Sub

    Private Sub mnuLayerBot_Click(sender As Object, e As EventArgs) Handles mnuLayerBot.Click, mnuLayerBot2.Click, tbLayerBot.Click

        Try
            ' Moving a layer sets IsModified so that starting a new map will prompt to save.
            MoveLayerBottom()
            IsModified = True
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuLayerCollapseAll_Click(sender As Object, e As EventArgs) Handles mnuLayerCollapseAll.Click

        LegendCollapse_Expand_All(True)

    End Sub

    Private Sub mnuLayerDown_Click(sender As Object, e As EventArgs) Handles tbLayerDown.Click, mnuLayerDown2.Click, mnuLayerDown.Click

        Try
            ' Down acts only when a layer is selected, while Top, Up and Bottom call their move
            ' routines without checking.
            If GISMap.Layers.SelectedLayer Is Nothing = False Then
                MoveLayerDown()
                IsModified = True
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub


    Private Sub mnuLayerEditClipRaster_Click(sender As Object, e As EventArgs) Handles mnuLayerEditClipRaster.Click, mnuLayerEditClipGrid.Click

        Dim frm As frmClip
        frm = New frmClip
        frm.ShowDialog(Me)
        frm.Dispose()

    End Sub

    Private Sub mnuLayerEditCreateGrid_Click(sender As Object, e As EventArgs) Handles mnuLayerEditCreateGrid.Click

        frmInfoMsg.ShowInfoMsg("Create Grid", "This tool will create a STATIC grid that extends over the domain of a point or polygon layer where the grid cell colors are assigned based on the values of a specified attribute in the point/polygon source layer. The grid cell sizes are configurable and the computed grid can optionally be clipped using another polygon clipping layer. The color scheme for the new grid is based on the settings found in Data | Display Options.\n\nNote that this gives a static view of the current attribute values. If you want a dynamic view where the grid colors change in time, you must either launch from the WRDB application with the Project Preference GIS Data Output Option set to Grid or Both, or configure the data file to allow animation (e.g., a BMD2 file linked to a shape file).")

        Dim frm As New frmCreateGrid
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub mnuLayerEditCreateRaster_Click(sender As Object, e As EventArgs) Handles mnuLayerEditCreateRaster.Click

        Dim frm As New frmCreateRaster
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub mnuLayerEditFields_Click(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuLayerEditFields.DropDownItemClicked

        Try
            With ActiveFeatureLayer
                Dim sf As FeatureSet = CType(.DataSet, FeatureSet)
                ' The index of the clicked sub-item is passed to frmEditTable along with the
                ' layer's feature set, and the same feature set is assigned back to the layer. The
                ' polygons are redrawn only if the editor returns OK.
                Dim frm As New frmEditTable(sf, mnuLayerEditFields.DropDownItems.IndexOf(e.ClickedItem))
                .DataSet = sf
                If frm.ShowDialog = DialogResult.OK Then RefreshPolygons()
                frm.Dispose()
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuLayerExpandAll_Click(sender As System.Object, e As EventArgs) Handles mnuLayerExpandAll.Click

        LegendCollapse_Expand_All(False)

    End Sub

    Private Sub mnuLayerPropDetails_Click(sender As Object, e As EventArgs) Handles mnuLayerPropDetails.Click

        ' Details are shown only for a selected item whose legend type is Layer, so groups are
        ' excluded before the cast to IFeatureLayer.
        If GISMap.Layers.SelectedLayer Is Nothing = False AndAlso GISMap.Layers.SelectedLayer.LegendType = LegendType.Layer Then
            Dim L As IFeatureLayer = CType(GISMap.Layers.SelectedLayer, IFeatureLayer)
            ' The text is written with \t and \n sequences, which VB keeps literally, and passed
            ' through ToFmt. Backslashes in the file path are doubled so they are not read as part
            ' of such a sequence.
            MessageBox.Show(Extensions_String.ToFmt(String.Format("Layer:\t{0}\nName:\t{1}\nFile:\n\n{2}\n\nType:\t{3}\nProj:\t{4}\nCount:\t{5:N0}", L.LegendText, L.DataSet.Name, L.DataSet.Filename.Replace("\", "\\"), L.GetType.ToString.Replace("DotSpatial.Controls.", ""), L.Projection.ToString, L.DataSet.NumRows)), "Layer Properties", MessageBoxButtons.OK, MessageBoxIcon.Information)
            L = Nothing
        End If

    End Sub

    Private Sub mnuLayerPropForm_Click(sender As Object, e As EventArgs) Handles mnuLayerPropForm.Click

        If GISMap.Layers.SelectedLayer Is Nothing = False AndAlso GISMap.Layers.SelectedLayer.LegendType = LegendType.Layer Then
            Dim LayerDialog As New DotSpatial.Symbology.Forms.LayerDialog(CType(GISMap.Layers.SelectedLayer, DotSpatial.Symbology.ILayer), New DotSpatial.Symbology.Forms.FeatureCategoryControl)
            LayerDialog.ShowDialog(Me)
            LayerDialog.Dispose()
        End If

    End Sub

    Private Sub mnuLayerRemoveAll_Click(sender As Object, e As EventArgs) Handles mnuLayerRemoveAll2.Click, mnuLayerRemoveAll.Click, tbRemoveAll.Click

        Try
            ' Unlike removing single layers, clearing everything also resets the basemap to None.
            WRDBStationsLayer = Nothing
            GISMap.Layers.Clear()
            GISLegend.RefreshNodes()
            SetBasemap("None")
            IsModified = True
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuLayerRemove_Click(sender As Object, e As EventArgs) Handles mnuLayerRemove2.Click, tbLayerRemove.Click, mnuLayerRemove.Click

        Try
            Dim ii As Integer
            ' The loop runs backward so that removing a layer does not shift the indexes still to
            ' be visited. When the last layer goes, the projection returns to WGS 1984.
            For ii = GISMap.Layers.Count - 1 To 0 Step -1
                If GISMap.Layers(ii).IsSelected Then
                    GISMap.Layers.Remove(GISMap.Layers(ii))
                    GISLegend.RefreshNodes()
                    If GISMap.Layers.Count = 0 Then ProjectProjection = KnownCoordinateSystems.Geographic.World.WGS1984
                    IsModified = True
                End If
            Next
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuLayerShowHide_Click(sender As Object, e As EventArgs) Handles mnuLayerShowAll.Click, mnuLayerHideAll.Click, mnuLayerShowAll2.Click, mnuLayerHideAll2.Click

        Dim ii As Integer

        ' One handler serves both Show All and Hide All: a layer becomes visible only when the
        ' sender is a Show item. Layer events and layout are suspended during the loop and resumed
        ' afterward, so each change does not trigger its own refresh.
        With GISMap
            WriteProgress("Refreshing map")
            .SuspendLayout()
            .Layers.SuspendEvents()
            For ii = 0 To .Layers.Count - 1
                ' Progress is reported as index ii out of Count-1, so the last layer reports
                ' completion.
                WriteProgress("Refreshing map", ii, .Layers.Count - 1, False)
                .Layers(ii).IsVisible = sender Is mnuLayerShowAll Or sender Is mnuLayerShowAll2
            Next
            .Layers.ResumeEvents()
            .ResumeLayout(True)
        End With
        GISLegend.Refresh()
        WriteStatus()

    End Sub

    Private Sub mnuLayers_DropDownOpening(sender As Object, e As EventArgs) Handles mnuLayers.DropDownOpening

        ' The coloring-scheme item is re-enabled every time the Layers menu opens.
        mnuLayerColoringScheme.Enabled = True

    End Sub

    Private Sub mnuLayerTop_Click(sender As Object, e As EventArgs) Handles tbLayerTop.Click, mnuLayerTop2.Click, mnuLayerTop.Click

        Try
            MoveLayerTop()
            IsModified = True
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuLayerUp_Click(sender As Object, e As EventArgs) Handles tbLayerUp.Click, mnuLayerUp2.Click, mnuLayerUp.Click

        Try
            MoveLayerUp()
            IsModified = True
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuLocate_Click(sender As Object, e As EventArgs) Handles mnuLocate.Click

        Try
            ' The entered station ID is placed in the location box, and clicking btnLocation
            ' reuses its lookup. Cancel yields an empty string, which is still passed on.
            txtLocation.Text = InputBox("Enter the Station ID you wish to use as a new center point on the map:", "Locate", "")
            btnLocation.PerformClick()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

#End Region

End Class
