' Runs the GIS form's Select, Toolbar, Tools and Projection menu commands against the active
' feature layer and the map. A selection can be saved either as a new shapefile or as a text list
' of I/J pairs or IDs, and the select-by-file command reads that same text format back: it skips
' the "#" headers and restores the optional "First Coord:" starting point into lstPolygon. The
' selection commands share ActiveFeatureLayer, MapMode, lstPolygon and lst3DCells with the rest of
' the form, and most of them first check that a feature layer is active. The projection commands
' either rewrite a file's projection metadata, reproject a file into a new file, or set the map
' frame's projection and then call SetExtentsAndReproject.
Imports System.IO
Imports DotSpatial.Controls
Imports DotSpatial.Symbology
Imports DotSpatial.Data
Imports DotSpatial.Projections.Forms
Imports DotSpatial.Projections
Imports DotSpatial.Plugins.Measure
Imports WRDB.Controls
Imports WRDB.Data
Imports NetTopologySuite.Geometries

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Feature Select"

    ''' <summary>
    ''' Saves the active layer's selection. The file extension picks a shapefile or a text list, and
    ''' if nothing is selected the user is offered the whole layer instead.
    ''' </summary>
    Private Sub mnuSaveSelected_Click(sender As Object, e As EventArgs) Handles mnuSelectSave.Click, tbSelectSave.Click
        Try
            If ActiveFeatureLayer Is Nothing Then
                WarningMsg("Please select the layer and select shapes.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If
            If ActiveFeatureLayer.Selection.Count = 0 Then
                ' Only a Cancel answer stops here; any other answer selects every feature before
                ' the dialog opens, so the dialog title shows the full count.
                If WarningMsg("No cells are currently selected; do you want to select all cells?", "", Nothing, False, "WRDB Warning") = MsgBoxResult.Cancel Then Exit Sub
                ActiveFeatureLayer.SelectAll()
            End If
            Dim frmSave As New SaveFileDialog()
            frmSave.InitialDirectory = IO.Path.GetDirectoryName(ActiveFeatureLayer.DataSet.Filename)
            ' Replace is case-sensitive, so "grid.shp" becomes "grid-Selected.shp", while a name
            ' ending in ".SHP" is suggested unchanged.
            frmSave.FileName = Path.GetFileName(ActiveFeatureLayer.DataSet.Filename.Replace(".shp", "-Selected.shp"))
            frmSave.Filter = "All supported types|*.shp;*.txt|ESRI Shape files|*.shp|Text files with object list|*.txt"
            frmSave.DefaultExt = ".shp"
            frmSave.OverwritePrompt = True
            frmSave.Title = $"Save {ActiveFeatureLayer.Selection.Count} selected cells to new shapefile or text file"
            Dim result As DialogResult = frmSave.ShowDialog(Me)
            If result = Windows.Forms.DialogResult.OK Then
                Dim strExt As String = Path.GetExtension(frmSave.FileName)
                ' The comparison ignores case, so ".shp" and ".SHP" both take the shapefile
                ' branch; every other extension, ".txt" included, goes to the text writer.
                If strExt.Equals(".SHP", StringComparison.OrdinalIgnoreCase) Then
                    ' The selected features are copied into a new feature set, wrapped in a
                    ' polygon layer and saved; passing True to SaveAs allows it to overwrite an
                    ' existing file.
                    Dim shpLayer As MapPolygonLayer = New MapPolygonLayer(ActiveFeatureLayer.Selection.ToFeatureSet())
                    shpLayer.DataSet.SaveAs(frmSave.FileName, True)
                    If WarningMsg("Do you want to add this file as a new layer?", "", Nothing, False, "WRDB Warning") = MsgBoxResult.Ok Then
                        AddLayer(frmSave.FileName, Nothing, False)
                    End If
                Else
                    ' The Using block closes the writer even when a lookup below throws and
                    ' control jumps to the Catch.
                    Using sw As New StreamWriter(frmSave.FileName)
                    Dim lstSelected As New List(Of Feature)
                    'If lstPolygon has any objects, then the selected cells should be ordered starting with
                    'first object listed in lstPolygon, then moving to adjacent cells
                    If lstPolygon.Count > 0 Then
                        ' Each index returned by CreateOrderedListfromSelection, starting from the
                        ' first stored coordinate, is looked up with an "ID=" query, and the first
                        ' match is added; First throws if no feature has that ID.
                        For Each iIndex As Integer In CreateOrderedListfromSelection(lstPolygon(0))
                            lstSelected.Add(ActiveFeatureLayer.DataSet.Features(ActiveFeatureLayer.DataSet.SelectIndexByAttribute("ID=" & iIndex).First))
                        Next
                        ' This header is exactly 13 characters of prefix followed by "x,y", which
                        ' is what select-by-file peeks for, so the starting point survives a
                        ' save-and-reload round trip.
                        sw.WriteLine("First Coord: {0},{1}", lstPolygon(0).X, lstPolygon(0).Y)
                    Else
                        ' Without a stored coordinate, lines are written in the selection's own
                        ' order.
                        lstSelected.AddRange(ActiveFeatureLayer.Selection.ToFeatureList().ToArray)
                    End If
                    If ActiveFeatureLayer.DataSet.DataTable.Columns.Contains("I") AndAlso ActiveFeatureLayer.DataSet.DataTable.Columns.Contains("J") Then
                        ' Because the header begins with "#", the select-by-file parser treats it
                        ' as a comment line.
                        sw.WriteLine("#I" & vbTab & "J")
                        For Each f As Feature In lstSelected
                            sw.WriteLine(f.DataRow("I") & vbTab & f.DataRow("J"))
                        Next
                    Else
                        sw.WriteLine("#ID")
                        For Each f As Feature In lstSelected
                            sw.WriteLine(f.DataRow(IDField(ActiveFeatureLayer)))
                        Next
                    End If
                    End Using
                End If
            End If
            frmSave.Dispose()
            frmSave = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the map to select mode and shows the attribute-query dialog modally for the map's
    ''' selected layer; the dialog does the selecting.
    ''' </summary>
    Private Sub mnuSelectByAttribute_Click(sender As Object, e As EventArgs) Handles mnuSelectByAttribute.Click, tbSelectByAttribute.Click
        Try
            If ActiveFeatureLayer Is Nothing Then
                WarningMsg("Please select the layer from which shapes will be selected.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If
            MapMode = enumMapMode.Select
            Dim frmAttr As New frmSelectAttribute(GISMap.Layers.SelectedLayer)
            frmAttr.ShowDialog(Me)
            frmAttr.Dispose()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reads rows of ID, (I,J) or (I,J,K) from a text file and appends each matching feature to a
    ''' fresh selection on the active layer; rows with two or three fields are also stored as
    ''' (I,J,K) tuples in lst3DCells.
    ''' </summary>
    Private Sub mnuSelectByFile_Click(sender As Object, e As EventArgs) Handles mnuSelectByFile.Click, tbSelectByFile.Click
        Try
            If ActiveFeatureLayer Is Nothing Then
                WarningMsg("Please select the layer from which shapes will be selected.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If
            ' The list is cleared before any dialog appears, so cancelling still leaves it empty.
            lst3DCells.Clear()
            frmInfoMsg.ShowInfoMsg("Select Cells by File",
                                   "You will be prompted to select a delimited (comma, space, or tab) text file containing I, J, and optionally K indices for objects that are to be selected. If your attribute table does not contain I, J, K indices, you can provide a single column file containing ID values. The file need not contain an initial header row; comments can be preceded by C, #, or ; characters.")
            Dim frmLoad As New OpenFileDialog
            With frmLoad
                .AddExtension = True
                .CheckFileExists = True
                .DefaultExt = ".txt"
                .Filter = "Text files with object list|*.txt"
                If Not String.IsNullOrEmpty(GISFileName) Then .InitialDirectory = IO.Path.GetDirectoryName(GISFileName)
                .Multiselect = False
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The outer Finally sets this flag back to False on every exit path.
                    IsSelectingByFile = True
                    Dim tfp As New Microsoft.VisualBasic.FileIO.TextFieldParser(.FileName)
                    Try
                    ' Lines starting with C, # or ; are skipped, which also drops the "#I\tJ" and
                    ' "#ID" headers written by the save command.
                    tfp.CommentTokens = {"C", "#", ";"}
                    ' Comma, tab and space all split fields; for example "12\t7\t3" yields I=12,
                    ' J=7, K=3.
                    tfp.Delimiters = {",", vbTab, " "}
                    tfp.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                    tfp.TrimWhiteSpace = True
                    'Check if first line contains first point (from select by polygon)
                    Dim strHeader As String = tfp.PeekChars(13)
                    If strHeader IsNot Nothing AndAlso strHeader.StartsWith("First Coord: ") Then
                        ' ReadLine consumes the header so that the field loop never sees it;
                        ' "First Coord: 512.5,300.25" splits into "512.5" and "300.25", which are
                        ' converted to numbers for the Coordinate.
                        Dim strParts() As String = tfp.ReadLine.Substring(13).Split(",")
                        ' lstPolygon is reduced to this single point, which the save command later
                        ' uses as the start of its ordering.
                        lstPolygon.Clear()
                        lstPolygon.Add(New Coordinate(strParts(0), strParts(1)))
                    End If
                    WriteProgress("Please stand by, selecting cells...")
                    ' The old selection is dropped, then change events are held back while the
                    ' rows are appended; the Finally below resumes them even if a conversion
                    ' throws.
                    ActiveFeatureLayer.UnSelectAll()
                    ActiveFeatureLayer.SuspendChangeEvent()
                    Try
                    Do Until tfp.EndOfData
                        Dim strText() As String = tfp.ReadFields()
                        ' Any row with more than three fields shows the warning and stops reading,
                        ' and the rows already appended stay selected.
                        If strText.Length < 1 Or strText.Length > 3 Then
                            WarningMsg("The text file should contain one to three columns containing (ID), (I,J) or (I,J,K) indices.", "", Nothing, False, "WRDB Warning")
                            Exit Do
                        ElseIf strText.Length >= 2 Then
                            ActiveFeatureLayer.SelectByAttribute(String.Format("[I]={0} AND [J]={1}", strText(0), strText(1)), ModifySelectionMode.Append)
                            Dim K As Integer = 0
                            ' K defaults to 0 when it is missing or not numeric, so "4,9" is
                            ' stored as (4,9,0).
                            If strText.Length = 3 AndAlso IsNumeric(strText(2)) Then K = CInt(strText(2))
                            Dim tupCell = Tuple.Create(CInt(strText(0)), CInt(strText(1)), K)
                            lst3DCells.Add(tupCell)
                        Else
                            ' A single field is matched against the ID column.
                            ActiveFeatureLayer.SelectByAttribute(String.Format("[ID]={0}", strText(0)), ModifySelectionMode.Append)
                        End If
                    Loop
                    Finally
                    ActiveFeatureLayer.ResumeChangeEvent()
                    End Try
                    ' This append runs after ResumeChangeEvent, so unlike the appends in the loop
                    ' it is made with change events active.
                    ActiveFeatureLayer.SelectByAttribute("[ID]=-999", DotSpatial.Symbology.ModifySelectionMode.Append)
                    Finally
                    ' The parser is closed whether the read succeeds or fails.
                    tfp.Close()
                    End Try
                    tfp = Nothing
                End If
            End With
            frmLoad.Dispose()
            frmLoad = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        Finally
            ' This also runs after the early Exit Sub for a missing layer, because that exit sits
            ' inside the Try.
            GISMap.Refresh()
            IsSelectingByFile = False
            WriteStatus()
        End Try
    End Sub

    ''' <summary>
    ''' Lists every other polygon or line layer in frmSelectByPoly; if the user confirms with an
    ''' entry chosen, the layer is looked up by its legend text and passed to SelectByPoly.
    ''' </summary>
    Private Sub mnuSelectByLayer_Click(sender As Object, e As EventArgs) Handles mnuSelectByLayer.Click, tbSelectByLayer.Click
        Try
            If ActiveFeatureLayer Is Nothing Then
                WarningMsg("Please select the layer from which shapes will be selected.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If
            GISMap.FunctionMode = FunctionMode.None
            MapMode = enumMapMode.Select
            Dim frmPoly As New frmSelectByPoly
            'Let's go through other layers that exist and see if they are polygon or polyline layers; if so, add them to combo box
            For Each ly As IMapLayer In GISForm.GISMap.Layers
                ' The active layer itself is left out, and only Polygon or Line layers are
                ' offered.
                If Not ly Is ActiveFeatureLayer AndAlso (LayerType(ly) = enumLayerType.Polygon Or LayerType(ly) = enumLayerType.Line) Then
                    frmPoly.cboPolygonLayer.Items.Add(ly.LegendText)
                End If
            Next
            ' Pressing OK without choosing an entry does nothing.
            If frmPoly.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso
                frmPoly.cboPolygonLayer.SelectedIndex <> -1 Then
                Dim flTemp As FeatureLayer = GetLayer(frmPoly.cboPolygonLayer.Text)
                SelectByPoly(flTemp)
            End If
            frmPoly = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Only clears the current selection and sets the polyline-select map mode; no features are
    ''' selected here.
    ''' </summary>
    Private Sub mnuSelectByPolyline_Click(sender As Object, e As EventArgs) _
    Handles mnuSelectByPolyline.Click, tbSelectByPolyline.Click
        If ActiveFeatureLayer Is Nothing Then
            WarningMsg("Please select the layer from which shapes will be selected.", "", Nothing, False, "WRDB Warning")
            Exit Sub
        End If
        ActiveFeatureLayer.UnSelectAll()
        MapMode = enumMapMode.PolylineSelect
    End Sub

    Private Sub mnuSelectByXSect_Click(sender As Object, e As EventArgs) Handles mnuSelectByXSect.Click, tbSelectByXSect.Click
        If ActiveFeatureLayer Is Nothing Then
            WarningMsg("Please select the layer from which shapes will be selected.", "", Nothing, False, "WRDB Warning")
            Exit Sub
        End If
        ' Unlike polyline select, the existing selection is kept when cross-section mode is
        ' entered.
        MapMode = enumMapMode.XSect
    End Sub

    Private Sub mnuSelectClear_Click(sender As Object, e As EventArgs) Handles mnuSelectClear.Click, mnuSelectClear2.Click
        GISMap.ClearSelection()
    End Sub

    Private Sub mnuSelectCopy_Click(sender As Object, e As EventArgs) Handles mnuSelectCopy.Click
        ' Copies the station names joined by commas, e.g. {"A1","B2"} gives "A1,B2"; whether
        ' anything is copied depends on lstStations holding entries, not on the selection count.
        If WRDBStationsLayer IsNot Nothing AndAlso WRDBStationsLayer.Selection IsNot Nothing AndAlso lstStations.Count > 0 Then
            Clipboard.Clear()
            Clipboard.SetText(String.Join(",", lstStations.ToArray))
        End If
    End Sub

    Private Sub mnuSelect_DropDownOpening(sender As Object, e As EventArgs) Handles mnuSelect.DropDownOpening
        ' Worked out each time the menu opens: the copy item and its separator appear only when
        ' the stations layer exists, is selected and has at least one selected feature.
        Dim blnVisible As Boolean = (WRDBStationsLayer IsNot Nothing AndAlso WRDBStationsLayer.IsSelected AndAlso WRDBStationsLayer.Selection.Count > 0)
        sepSelectCopy.Visible = blnVisible
        mnuSelectCopy.Visible = blnVisible
    End Sub

#End Region

#Region "Toolbar"
    Private Sub mnuToolbarAnim_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles mnuToolbarAnim.CheckedChanged, mnuTbAnim.CheckedChanged
        ' Only the clicked item's state is used; the two animation items are not synced to each
        ' other as the other toggles are.
        tblData.Visible = CType(sender, ToolStripMenuItem).Checked
    End Sub

    Private Sub mnuToolbarMain_CheckedChanged(sender As Object, e As EventArgs) Handles _
        mnuToolbarMain.CheckedChanged, mnuTbMain.CheckedChanged
        ' Both items are mirrored; setting Checked to the value it already has raises no further
        ' CheckedChanged, so the echo stops after one round.
        mnuToolbarMain.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbMain.Checked = CType(sender, ToolStripMenuItem).Checked
        tbMain.Visible = mnuToolbarMain.Checked
    End Sub
    Private Sub mnuToolbarStatus_CheckedChanged(sender As Object, e As EventArgs) Handles _
        mnuToolbarStatus.CheckedChanged, mnuTbStatus.CheckedChanged
        mnuToolbarStatus.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbStatus.Checked = CType(sender, ToolStripMenuItem).Checked
        statusMain.Visible = mnuToolbarStatus.Checked
    End Sub
    Private Sub mnuToolbarText_CheckedChanged(sender As Object, e As EventArgs) Handles _
        mnuToolbarText.CheckedChanged, mnuTbText.CheckedChanged
        mnuToolbarText.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbText.Checked = CType(sender, ToolStripMenuItem).Checked
        ' Separators are skipped; every other item switches between image-and-text and image-only
        ' display.
        For Each obj As ToolStripItem In tbMain.Items
            If TypeOf obj Is ToolStripSeparator Then Continue For
            If mnuToolbarText.Checked Then
                obj.AutoSize = True
                obj.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Else
                obj.AutoSize = True
                obj.DisplayStyle = ToolStripItemDisplayStyle.Image
            End If
        Next
    End Sub
#End Region

#Region "Tools Menu"

    Private Sub mnuToolsBMDUtil_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsBMDUtil.Click
        Try
            ' The utility is expected in the application's own directory.
            StartProcess(Path.Combine(My.Application.Info.DirectoryPath, "BMDUtil.exe"), Nothing)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the map into measure mode with a new measure function, replacing any existing one.
    ''' </summary>
    Private Sub mnuToolsMeasure_Click(sender As Object, e As EventArgs) Handles mnuToolsMeasure.Click
        With GISMap
            .FunctionMode = FunctionMode.Measure

            'Find and remove the existing Measure Function if it exists.
            For Each item As IMapFunction In .MapFunctions
                If TypeOf item Is MapFunctionMeasure Then
                    .MapFunctions.Remove(item)
                    Exit For
                End If
            Next

            ' The mf field keeps a reference to the measure function now in use.
            mf = New MapFunctionMeasure(GISMap)    'Add a new Measure Function.
            .MapFunctions.Add(mf)
            .Cursor = Cursors.Cross   'Change the pointer to a Crosshair.
            mf.Activate()

        End With
    End Sub

    ''' <summary>
    ''' Fills the options dialog with the current settings; on OK it stores them, recolours the map
    ''' and creates the layer and cache folders if they are missing.
    ''' </summary>
    Private Sub mnuToolsOptions_Click(sender As Object, e As EventArgs) Handles mnuToolsOptions.Click
        Dim frmOptions As New frmOptions
        ' Only the animation path goes through the VB settings store under WRDB6/AutoLoad; the
        ' other values are the form's own properties.
        frmOptions.txtAnimation.Text = GetSetting("WRDB6", "AutoLoad", "Animation", "")
        frmOptions.txtLayer.Text = LayerDirectory
        frmOptions.txtCache.Text = CacheDirectory
        frmOptions.cboBackground.Text = BackgroundColor
        If frmOptions.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            SaveSetting("WRDB6", "AutoLoad", "Animation", frmOptions.txtAnimation.Text)
            LayerDirectory = frmOptions.txtLayer.Text
            CacheDirectory = frmOptions.txtCache.Text
            BackgroundColor = frmOptions.cboBackground.Text
            GISMap.BackColor = Color.FromName(BackgroundColor)
            GISMap.Refresh()
            CreateDirectoryIfNotExists(LayerDirectory)
            CreateDirectoryIfNotExists(CacheDirectory)
        End If
        frmOptions = Nothing
    End Sub

#End Region

#Region "Projection"


    ''' <summary>
    '''assign projection to shape file
    ''' </summary>
    Private Sub mnuToolsProjectionAssign_Click(sender As Object, e As EventArgs) Handles mnuToolsProjectionAssign.Click
        ' Only the file's projection metadata is rewritten; the coordinates stay as they are.
        Try
            Dim ofd = New OpenFileDialog()
            ofd.Filter = DotSpatial.Data.DataManager.DefaultDataManager.DialogReadFilter
            If ofd.ShowDialog(Me) = DialogResult.OK Then
                Dim fn As String = ofd.FileName
                Dim ds As IDataSet = DataManager.DefaultDataManager.OpenFile(fn)
                Dim proj As String = ""
                If ds.Projection Is Nothing Then
                    proj = "(None Assigned)"
                Else
                    proj = ds.Projection.ToString
                End If
                If MessageBox.Show(
                    $"This file's projection is: {proj}; do you want to assign a different projection? This will NOT change the coordinates but instead will just change the existing file so a new projection is associated with it.",
                        "Assign Projection", MessageBoxButtons.OKCancel) = DialogResult.OK Then
                    Dim psd As New ProjectionSelectDialog()
                    If psd.ShowDialog(Me) = DialogResult.OK Then
                        ds.Projection = psd.SelectedCoordinateSystem
                        ' Rasters are saved with Save, and any other dataset is cast to Shapefile,
                        ' so a dataset of another type ends in the Catch error report.
                        If TypeOf ds Is Raster Then
                            CType(ds, Raster).Save()
                        Else
                            CType(ds, Shapefile).Save()
                        End If
                        If WarningMsg("Do you want to add this layer to your map?", "", Nothing, False, "WRDB Warning") = MsgBoxResult.Ok Then
                            ' The file just saved in place is what gets added to the map.
                            GISMap.Layers.Add(fn)
                        End If
                    End If
                    psd = Nothing
                End If
            End If
            ofd = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuToolsProjectionOther_Click(sender As Object, e As EventArgs) Handles mnuToolsProjectionOther.Click
        Try
            ' CheckIfCanReprojectLayers can cancel the command; the dialog opens with the map
            ' frame's current projection preselected.
            If Not CheckIfCanReprojectLayers() Then Exit Sub
            Dim frm As New ProjectionSelectDialog
            frm.SelectedCoordinateSystem = CType(GISMap.MapFrame, IReproject).Projection
            If frm.ShowDialog(Me) = DialogResult.OK Then
                'Assigning the new projection to the MapFrame will 
                'automatically update the data of any layers added.
                CType(GISMap.MapFrame, IReproject).Projection = frm.SelectedCoordinateSystem
                ' The new projection is assigned first, then SetExtentsAndReproject runs, and this
                ' order matters.
                SetExtentsAndReproject()
            End If
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuToolsProjectionReproject_Click(sender As Object, e As EventArgs) Handles mnuToolsProjectionReproject.Click
        Try
            Dim ofd = New OpenFileDialog()
            ofd.Filter = DotSpatial.Data.DataManager.DefaultDataManager.DialogReadFilter
            If ofd.ShowDialog(Me) = DialogResult.OK Then
                Dim fn As String = ofd.FileName
                Dim ds As IDataSet = DataManager.DefaultDataManager.OpenFile(fn)
                ' A missing or invalid projection is replaced by WGS 1984 before reprojecting, so
                ' the file's coordinates are read as latitude/longitude.
                If ds.Projection Is Nothing OrElse Not ds.Projection.IsValid Then
                    WarningMsg("This shape file has no projection information assigned to it or it is invalid; it is assumed to use native latitude/longitude coordinates (WGS 1984).", "", Nothing, False, "WRDB Warning")
                    ds.Projection = KnownCoordinateSystems.Geographic.World.WGS1984
                End If
                If MessageBox.Show(
                    $"This file's projection is: {ds.Projection.ToString}; do you want to reproject the file to a different projection? This will change the coordinates so that they match the new projection that will be assigned, and you can save the new file under a different name.",
                        "Reproject Layer", MessageBoxButtons.OKCancel) = DialogResult.OK Then
                    Dim psd As New ProjectionSelectDialog()
                    If psd.ShowDialog(Me) = DialogResult.OK Then
                        Dim cs As ProjectionInfo = psd.SelectedCoordinateSystem
                        Dim frmSaveFile As New SaveFileDialog
                        ' The suggested name combines the source name and the target projection,
                        ' e.g. "rivers [<projection text>]".
                        frmSaveFile.FileName = IO.Path.GetFileNameWithoutExtension(fn) & " [" & cs.ToString & "]"
                        Dim SaveFilter As String = DataManager.DefaultDataManager.DialogReadFilter
                        frmSaveFile.Filter = SaveFilter
                        frmSaveFile.OverwritePrompt = True
                        If frmSaveFile.ShowDialog(Me) = DialogResult.OK Then
                            ' Reproject changes the opened dataset in memory, and SaveAs writes it
                            ' to the chosen name; the source file stays untouched unless its own
                            ' name is chosen.
                            If TypeOf ds Is Raster Then
                                ds.Reproject(cs)
                                CType(ds, Raster).SaveAs(frmSaveFile.FileName)
                            ElseIf TypeOf ds Is FeatureSet Then
                                ds.Reproject(cs)
                                CType(ds, FeatureSet).SaveAs(frmSaveFile.FileName, True)
                            Else
                                WarningMsg("Unable to reproject layer; unrecognized layer type.", "", Nothing, False, "WRDB Warning")
                                Exit Sub
                            End If
                            If WarningMsg("Do you want to add this reprojected file to your map?", "", Nothing, False, "WRDB Warning") = MsgBoxResult.Ok Then
                                GISMap.Layers.Add(frmSaveFile.FileName)
                            End If

                        End If
                        frmSaveFile = Nothing
                    End If
                    psd = Nothing
                End If
            End If
            ofd = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuToolsProjectionUTM_Click(sender As Object, e As EventArgs) Handles mnuToolsProjectionUTM.Click
        Try
            If Not CheckIfCanReprojectLayers() Then Exit Sub
            Dim frm As New frmUTMProjection
            If frm.ShowDialog(Me) = DialogResult.OK Then
                ' The selected zone number picks a northern-hemisphere NAD 1983 UTM projection by
                ' name, e.g. zone 17 gives "NAD1983UTMZone17N".
                Dim cs As ProjectionInfo = KnownCoordinateSystems.Projected.UtmNad1983.GetProjection(String.Format("NAD1983UTMZone{0}N", frm.SelectedZoneNumber))
                'Assigning the new projection to the MapFrame will 
                'automatically update the data of any layers added.
                CType(GISMap.MapFrame, IReproject).Projection = cs
                SetExtentsAndReproject()
            End If

            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

#End Region

End Class
