' Sets how map layers are drawn and links a time-series data file to a polygon layer for
' animation. ApplyRendering finds a layer's display settings in a renderer file named after the
' layer file, or else in the default layer table. It then puts the layer into a legend group,
' applies polygon, line or raster symbols, and moves the layer below polyline layers. AssignData
' loads a data file into the shared AnimationInfo, binds it to a polygon layer chosen by name or
' through a dialog, and builds the sorted station keys that match features to data. It then fills
' the variable and layer pickers and enables the data and animation controls. The last two
' routines check whether layers can be reprojected and copy the map image to the clipboard.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region " Global Variables "

#End Region

#Region " Symbology "

    ''' <summary>
    ''' Settings are resolved in order: names taken from the file, then a matching .mwsr file if one
    ''' exists, else exactly one matching row of BasinsDefaultLayers.xml. Either source overwrites
    ''' the GroupName passed in.
    ''' </summary>
    Friend Sub ApplyRendering(ByVal lyr As IMapLayer, ByVal lyrFile As String, ByVal GroupName As String)

        WriteProgress("Applying color scheme...")

        Dim dsGISDefn As New System.Data.DataSet
        ' The defaults table is read on every call, even when an .mwsr file later takes
        ' precedence.
        dsGISDefn.ReadXml(My.Application.Info.DirectoryPath & "\renderers\BasinsDefaultLayers.xml")
        Dim tblLayer As DataTable = dsGISDefn.Tables("Layer")

        Dim GISFile As String = System.IO.Path.GetFileName(lyrFile)
        ' Strips an eight-character numeric prefix so prefixed files match generic renderer
        ' entries; e.g. "12345678_roads.shp" becomes "_roads.shp", which the LIKE filter below
        ' matches against any Filename ending in "_roads.shp".
        If GISFile.Contains("_") AndAlso GISFile.Length >= 8 AndAlso IsNumeric(GISFile.Substring(0, 8)) Then
            GISFile = GISFile.Substring(8)
        ElseIf System.IO.Path.GetFileNameWithoutExtension(lyrFile).ToLower = "rf1" Then
            GISFile = "rf1"
        End If
        ' The default legend text is the file name in proper case, e.g. "river basins.shp" gives
        ' "River Basins".
        Dim LayerName As String = StrConv(System.IO.Path.GetFileNameWithoutExtension(lyrFile), VbStrConv.ProperCase)
        Dim LayerVisible As Boolean = True
        Dim LayerExpanded As Boolean = True

        'First, check if map layer file contains specific properties for this layer
        Dim MWSRfile As String = String.Format("{0}\renderers\{1}.mwsr", My.Application.Info.DirectoryPath, System.IO.Path.GetFileNameWithoutExtension(GISFile))
        Dim dsProperties As System.Data.DataSet = Nothing
        ' Only the first row of the Layer table is read. GroupName is replaced only when that
        ' column exists, while Name, Visible, Expanded and LabelsVisible must be present and
        ' non-null for the conversions.
        If My.Computer.FileSystem.FileExists(MWSRfile) Then

            dsProperties = New System.Data.DataSet
            dsProperties.ReadXml(MWSRfile)
            Dim drLayer As System.Data.DataRow = dsProperties.Tables("Layer").Rows(0)
            If dsProperties.Tables("Layer").Columns.Contains("GroupName") Then GroupName = CStr(drLayer("GroupName"))
            LayerName = CStr(drLayer("Name"))
            LayerVisible = CBool(drLayer("Visible"))
            LayerExpanded = CBool(drLayer("Expanded"))
            Dim LayerLabelsVisible As Boolean = CBool(drLayer("LabelsVisible"))

        Else

            Dim drLayers() As DataRow = Nothing
            Try
                ' Single quotes are doubled to escape them inside the filter expression; if Select
                ' rejects the filter, the exception is swallowed and drLayers stays Nothing.
                drLayers = tblLayer.Select(String.Format("[Filename] LIKE '*{0}'", GISFile.Replace("'", "''")))
            Catch ex As Exception

            End Try

            ' Table defaults apply only when exactly one row matches; zero or several matches keep
            ' the file-derived name and the incoming group. Visible is true only for the literal
            ' "yes", so a null or any other value hides the layer.
            If Not drLayers Is Nothing AndAlso drLayers.Length = 1 Then
                GroupName = CStr(drLayers(0).Item("Group"))
                LayerName = CStr(drLayers(0).Item("Name"))
                LayerVisible = (CStr(TestNull(drLayers(0).Item("Visible"), "")) = "yes")
            End If

        End If

        'Add new layers to an existing group in the map, or create the group if it doesn't exist yet
        Dim lyrGroup As MapGroup = Nothing
        ' Groups are matched by legend text, so the first group with the same name receives the
        ' layer.
        For Each group As IGroup In GISForm.GISMap.GetAllGroups
            If group.LegendText = GroupName Then
                lyrGroup = CType(group, MapGroup)
                Exit For
            End If
        Next
        ' An empty group name creates no group and leaves the layer at the map's top level.
        If lyrGroup Is Nothing AndAlso GroupName <> vbNullString Then
            lyrGroup = New MapGroup(GISForm.GISMap, GroupName)
        End If
        ' The layer is added to the group and removed from the map's top-level list.
        If Not lyrGroup Is Nothing Then
            lyrGroup.Layers.Add(lyr)
            GISMap.Layers.Remove(lyr)
        End If

        lyr.LegendText = LayerName
        lyr.IsVisible = LayerVisible
        lyr.IsExpanded = LayerExpanded

        ' Symbols come from the ShapeFileProperties table of the same .mwsr file, whose colors are
        ' stored as OLE color integers; layers that are neither polygons nor lines keep their
        ' current symbolizer.
        If Not dsProperties Is Nothing Then
            Dim dr As System.Data.DataRow = dsProperties.Tables("ShapeFileProperties").Rows(0)
            If TypeOf lyr Is MapPolygonLayer Then
                Dim lyrPolygon As MapPolygonLayer = CType(lyr, MapPolygonLayer)

                Dim pattern As New SimplePattern(System.Drawing.ColorTranslator.FromOle(CInt(dr("Color"))))
                pattern.Outline = New LineSymbolizer(System.Drawing.ColorTranslator.FromOle(CInt(dr("OutlineColor"))), CDbl(dr("LineOrPointSize")))
                ' TransparencyPercent is assigned directly as the pattern opacity, with no
                ' scaling.
                pattern.Opacity = CSng(dr("TransparencyPercent"))
                ' With Drawfill false the fill becomes transparent and only the outline shows.
                If Not CBool(dr("Drawfill")) Then pattern.FillColor = Color.Transparent

                lyrPolygon.Symbolizer = New PolygonSymbolizer
                ' The new symbolizer's default patterns are cleared so the configured pattern is
                ' the only one drawn.
                lyrPolygon.Symbolizer.Patterns.Clear()
                lyrPolygon.Symbolizer.Patterns.Add(pattern)

            ElseIf TypeOf lyr Is MapLineLayer Then
                Dim lyrLine As MapLineLayer = CType(lyr, MapLineLayer)
                Dim lineSym As New LineSymbolizer(System.Drawing.ColorTranslator.FromOle(CInt(dr("OutlineColor"))), CDbl(dr("LineOrPointSize")))
                lyrLine.Symbolizer = lineSym

            End If
        End If

        ' Read color scheme
        Dim lyrFileLegend As String = System.IO.Path.ChangeExtension(lyrFile, ".mwleg")
        ' The .mwleg legend file sits beside the layer file with only the extension changed; here
        ' only raster layers use it.
        If My.Computer.FileSystem.FileExists(lyrFileLegend) Then
            Dim dsGISLayer As New System.Data.DataSet
            dsGISLayer.ReadXml(lyrFileLegend)

            If TypeOf lyr Is RasterLayer Then

                Dim rasSym As New RasterSymbolizer(CType(lyr, IRasterLayer))
                Dim clrScheme As New ColorScheme()

                ' Each Break row becomes one category from LowValue to HighValue, shaded from
                ' LowColor to HighColor, both given as HTML color strings, with Caption as its
                ' legend text.
                For Each row As System.Data.DataRow In dsGISLayer.Tables("Break").Rows
                    Dim newcategory As New ColorCategory(CDbl(row("LowValue")), CDbl(row("HighValue")), System.Drawing.ColorTranslator.FromHtml(CStr(row("LowColor"))), System.Drawing.ColorTranslator.FromHtml(CStr(row("HighColor"))))
                    newcategory.LegendText = CStr(row("Caption"))
                    clrScheme.AddCategory(newcategory)
                Next
                rasSym.Scheme = clrScheme

                rasSym.NoDataColor = System.Drawing.ColorTranslator.FromHtml(CStr(dsGISLayer.Tables("GridColoringScheme").Rows(0)("NoDataColor")))

                Dim MapRasterLayer As RasterLayer = CType(lyr, RasterLayer)
                MapRasterLayer.Symbolizer = rasSym
                ' Regenerates the raster image from the symbolizer just assigned.
                MapRasterLayer.WriteBitmap()
            End If

            dsGISLayer.Dispose()

        End If

        GISForm.MoveBelowPolylineLayers(CType(lyr, Layer))

        GISForm.WriteProgress(String.Format("Loading {0}...", System.IO.Path.GetFileNameWithoutExtension(lyrFile)))

        ' A newly created group is added to the map only here, after the layer is inside it; a
        ' group already in the map is not added again.
        If Not lyrGroup Is Nothing AndAlso Not GISForm.GISMap.GetAllGroups.Contains(lyrGroup) Then
            GISForm.GISMap.Layers.Add(lyrGroup)
        End If
        GISForm.GISLegend.ResetScroll()

    End Sub

#End Region

#Region " Animation "

    ''' <summary>
    ''' Returns False when the file cannot be opened, lacks Station_ID or Date_Time, the dialog is
    ''' cancelled, or no polygon layer results. AnimationInfo.dsData is replaced before any of these
    ''' checks.
    ''' </summary>
    Private Function AssignData(ByVal DataFileName As String, ByVal LayerName As String, ByVal FieldName As String, ByVal FieldContents As enumLinkageType, ByVal DrawVectors As Boolean, ByVal XParm As String, ByVal YParm As String, ByVal ArrowLength As Double, ByVal ArrowColor As Color, Optional ByVal ShowDialog As Boolean = False) As Boolean

        With AnimationInfo

            WriteProgress("Initializing data file...")

            .dsData = clsData.Instantiate(DataFileName)
            If .dsData Is Nothing Then
                Return False
            End If
            'Make sure it can be linked to a data layer
            If Not (.dsData.ContainsFieldName("Station_ID") And .dsData.ContainsFieldName("Date_Time")) Then
                WarningMsg("The selected data file does not contain the required fields: Station_ID and Date_Time.", "", Nothing, False, "WRDB Warning")
                Return False
            End If

            Dim EnableDataControls As Boolean = False
            'If no data layer assigned yet,
            'Show selection form and assign data layer for linkage
            If (LayerName = "" Or ((.DataLinkageType = enumLinkageType.StationID Or .DataLinkageType = enumLinkageType.SegmentNum Or .DataLinkageType = enumLinkageType.Metadata) And FieldName = "")) Or ShowDialog Then
                ' The dialog opens when no layer name is given, when a field-based linkage has no
                ' field name, or when ShowDialog is True. This branch does not assign DataLayer,
                ' so it must already be set when the dialog closes, or the check below returns
                ' False.
                Dim frm As New frmSelectLayer(GISMap)

                Dim dg As DialogResult = frm.ShowDialog(Me)
                If dg = DialogResult.OK Then
                    EnableDataControls = True
                    frm.Dispose()
                Else
                    frm.Dispose()
                    Return False
                End If
                frm = Nothing
            Else
                .DataLayerName = LayerName
                .DataLayer = TryCast(GISForm.GetLayer(.DataLayerName), MapPolygonLayer)
            End If

            If .DataLayer Is Nothing Then Return False

            ' The layer is reinserted at index DataHandle, or at 0 when DataHandle is -1;
            ' LockDispose keeps the removal from disposing the layer before it is inserted again.
            .DataLayer.LockDispose()
            GISMap.Layers.Remove(.DataLayer)
            GISMap.Layers.Insert(CInt(IIf(.DataHandle = -1, 0, .DataHandle)), .DataLayer)
            .DataLayer.UnlockDispose()

            cboVariable.Items.Clear()
            mnuDataVariable.DropDownItems.Clear()
            cboVariable.Items.Add("None")
            ' The combo lists "None" and then every parameter code, while the menu stops after its
            ' 51st item.
            cboVariable.Items.AddRange(AnimationInfo.dsData.PCodes.ToArray)
            For Each pcode As String In AnimationInfo.dsData.PCodes
                mnuDataVariable.DropDownItems.Add(pcode)
                If mnuDataVariable.DropDownItems.Count > 50 Then Exit For
            Next

            'get data time units/timestep
            Dim Time1 As Date
            Dim Time2 As Date

            ' The time step comes only from the first two records: a gap of up to one hour is
            ' counted in minutes, up to one day in hours, and otherwise in days. E.g. 00:00 and
            ' 00:15 give 15 minutes, and 00:00 and 06:00 give 6 hours. With a single record the
            ' units are left unchanged; Rewind returns the reader to the first record.
            If .dsData.Read Then
                Time1 = CDate(.dsData.Items("Date_Time"))
                If .dsData.Read Then
                    Time2 = CDate(.dsData.Items("Date_Time"))
                    Dim tstep As TimeSpan = Time2.Subtract(Time1)
                    If tstep.TotalHours <= 1 Then
                        .TimeUnits = enumTimeUnits.Minute
                        .TimeStep = Time2.Subtract(Time1).TotalMinutes
                    ElseIf tstep.TotalDays <= 1 Then
                        .TimeUnits = enumTimeUnits.Hour
                        .TimeStep = Time2.Subtract(Time1).TotalHours
                    Else
                        .TimeUnits = enumTimeUnits.Day
                        .TimeStep = Time2.Subtract(Time1).TotalDays
                    End If
                End If
                .dsData.Rewind()
            End If

            'Established indexing scheme between data file and linked data layer
            .StationList = New List(Of String)

            If Not .DataLayer Is Nothing Then

                ' Attributes are loaded first so that DataTable rows exist for indexing.
                If Not .DataLayer.DataSet.AttributesPopulated Then
                    .DataLayer.DataSet.FillAttributes()
                End If

                Select Case .DataLinkageType
                    Case enumLinkageType.SegmentNum, enumLinkageType.StationID, enumLinkageType.Metadata
                        'assume data read directly from layer file, or from flat file
                        'Info read and stored from flat file directly into dbase format on first map load
                        Dim idx As Integer = CInt(GetFieldIndex(.DataLayer.DataSet.DataTable, .DataAttribute))


                        ' Keys are the DataAttribute column values as strings, with null becoming
                        ' "". Row i is read for feature i, so the table must hold one row per
                        ' feature in feature order. If the column is missing, no keys are added.
                        If idx <> -1 Then
                            For i As Integer = 0 To .DataLayer.DataSet.Features.Count - 1
                                Dim StaID As String = CStr(TestNull(.DataLayer.DataSet.DataTable.Rows(i).Item(idx), ""))
                                If Not .StationList.Contains(StaID) Then .StationList.Add(StaID)
                            Next
                        End If

                    Case enumLinkageType.ParseIJK, enumLinkageType.IJKtoIJK
                        ' Grid keys are "I,J", plus ",K" when the layer combo has text; e.g. I=3,
                        ' J=7 and layer text "2" give "3,7,2".
                        For i As Integer = 0 To .DataLayer.DataSet.Features.Count - 1
                            Dim StaID As String = String.Format("{0},{1}", TestNull(.DataLayer.DataSet.DataTable.Rows(i).Item("I"), ""), TestNull(.DataLayer.DataSet.DataTable.Rows(i).Item("J"), ""))
                            If cboLayer.Text <> "" Then StaID &= "," & CStr(Val(cboLayer.Text))
                            If Not .StationList.Contains(StaID) Then .StationList.Add(StaID)
                        Next
                End Select


                ' Uses the default string sort, so "10" sorts before "9".
                .StationList.Sort()

                ' With no arrow length set, the length defaults to the mean diagonal of the
                ' feature bounding boxes; e.g. envelopes of 3x4 and 6x8 give (5+10)/2 = 7.5.
                If .DataArrowLength = 0 Then
                    Dim arrowlen As Double = 0.0
                    For Each fea As Feature In .DataLayer.DataSet.Features
                        arrowlen += Math.Sqrt((fea.Geometry.EnvelopeInternal.Width ^ 2) + (fea.Geometry.EnvelopeInternal.Height ^ 2))
                    Next
                    .DataArrowLength = arrowlen / .DataLayer.DataSet.Features.Count
                End If

                ' The Double Result column is created only when absent, and the layer's data set
                ' is saved right away.
                If Not .DataLayer.DataSet.DataTable.Columns.Contains("Result") Then
                    .DataLayer.DataSet.DataTable.Columns.Add("Result", GetType(Double))
                    .DataLayer.DataSet.Save()
                End If

                Select Case AnimationInfo.DataLinkageType

                    Case enumLinkageType.SegmentNum, enumLinkageType.StationID, enumLinkageType.Metadata
                        ' Field-based linkages have no vertical layer to choose, so the layer
                        ' picker is emptied and disabled.
                        cboLayer.Items.Clear()
                        mnuDataLayer.DropDownItems.Clear()
                        cboLayer.SelectedIndex = -1
                        cboLayer.Enabled = False

                    Case enumLinkageType.ParseIJK, enumLinkageType.IJKtoIJK
                        cboLayer.Items.Clear()
                        mnuDataLayer.DropDownItems.Clear()
                        ' For grid linkage, every layer number in the data file is offered, and
                        ' the first is selected.
                        For Each iLayer As Integer In .dsData.Layers
                            cboLayer.Items.Add(iLayer)
                            mnuDataLayer.DropDownItems.Add(CStr(iLayer))
                        Next

                        ResizeComboBox(cboLayer, .dsData.Layers.Count.ToString)
                        cboLayer.SelectedIndex = 0
                        cboLayer.Enabled = True

                End Select
                CheckDropDownItem(mnuDataLayer, cboLayer.SelectedIndex)

                'If no layers to display, disable access to GIS layers
                Dim LayerAssigned As Boolean = (cboLayer.Items.Count > 0)
                ' Item count alone decides enabling here, overriding the Enabled settings made in
                ' the Select above.
                mnuDataLayer.Enabled = LayerAssigned
                cboLayer.Enabled = LayerAssigned
                lblLayer.Enabled = LayerAssigned

            End If

            ' The date range, the mismatch warning and the variable reset run only after the
            ' dialog returned OK, not when a layer name was passed in.
            If EnableDataControls Then
                .MinDate = .dsData.MinDate
                .MaxDate = .dsData.MaxDate

                'Look for any mismatches between IDs in the data file and the layer file
                Dim DataFileIDs As New List(Of String)
                Dim layerID As String
                Select Case .DataLinkageType
                    ' Segment linkage numbers the data file's stations 1 to N; e.g. four stations
                    ' give IDs "1" to "4".
                    Case enumLinkageType.SegmentNum
                        'if segment numbers, compare # of segments to # of station IDs
                        For i As Integer = 1 To .dsData.StationIDs.Count
                            DataFileIDs.Add(CStr(i))
                        Next
                    Case enumLinkageType.StationID
                        'if station IDs, compare with list of station IDs in data file
                        DataFileIDs = .dsData.StationIDs
                    Case enumLinkageType.Metadata
                        ' Metadata linkage uses the distinct DataField values from the station
                        ' table.
                        For Each row As Object In .dsData.GetStationTable.Rows
                            Dim StaID As String = CStr(row(.DataField))
                            If Not DataFileIDs.Contains(StaID) Then DataFileIDs.Add(StaID)
                        Next
                    Case enumLinkageType.ParseIJK, enumLinkageType.IJKtoIJK
                        'if i,j,k, only compare i and j values in data to i and j values in layer
                        For i As Integer = 0 To (.dsData.StationIDs.Count - 1)
                            ' Only IDs that start with "I=" are compared. Splitting "I=3,J=7,K=1"
                            ' on "=" gives "I", "3,J", "7,K" and "1"; Val reads the leading
                            ' digits, giving "3,7". The selected layer number is then appended,
                            ' matching the layer keys.
                            If Not .dsData.StationIDs().Item(i).StartsWith("I=") Then Continue For

                            Dim IDParts() As String = .dsData.StationIDs().Item(i).Split("=".ToCharArray)
                            If IDParts.Length >= 3 Then
                                Dim newID As String = String.Format("{0},{1}", Val(IDParts(1)), Val(IDParts(2)))
                                If cboLayer.Items.Count > 0 Then newID &= "," & CStr(Val(cboLayer.Text))
                                If Not DataFileIDs.Contains(newID) Then DataFileIDs.Add(newID)
                            End If
                        Next
                End Select

                ' Mismatches are counted in both directions: data IDs with no shape, and shape
                ' keys with no data.
                Dim NumIDsWithoutShape As Integer = 0
                For Each layerID In DataFileIDs
                    If Not .StationList.Contains(layerID) Then NumIDsWithoutShape += 1
                Next
                Dim NumShapesWithoutData As Integer = 0
                For Each layerID In .StationList
                    If Not DataFileIDs.Contains(layerID) Then NumShapesWithoutData += 1
                Next

                ' Mismatches only raise a warning; the link still succeeds.
                If (NumIDsWithoutShape + NumShapesWithoutData) > 0 Then
                    WarningMsg(String.Format("There are some mismatches between the data layer shapefile and available Station IDs in the data file: \n\n\t\b {0} out of the total of {1} unique Station IDs in the data file are missing from the shape file\n\n\t\b {2} out of the total of {3} shapes in the data layer had no associated data stations\n\nAs a result, some shapes in the data layer will not be visible during animation.", NumIDsWithoutShape, DataFileIDs.Count, NumShapesWithoutData, .StationList.Count).ToFmt, "", Nothing, False, "WRDB Warning")
                End If

                If cboVariable.Items.Count > 0 Then
                    ' Index 0 is the "None" entry, so no variable is selected after a new link.
                    cboVariable.SelectedIndex = 0
                End If

            End If

            ' The active feature layer is looked up again by name after the reinsertion above.
            ActiveFeatureLayer = CType(GetLayer(.DataLayerName), FeatureLayer)

            ' The legend is shown only when a real variable is selected.
            If Not (cboVariable.Text = "None") Then
                picLegend.Visible = True
                mnuViewLegend.Checked = True
                tbLegend.Checked = True
            End If
            tblData.Visible = True
            ' Animation is enabled only when the aggregation is not "Period of Record" and a
            ' variable is chosen.
            tblAnim.Enabled = (Not cboAggregation.Text = "Period of Record" And Not cboVariable.Text = "None")

            tbClose.Enabled = True
            tbLegend.Enabled = True
            tbDataTable.Enabled = True
            Return True

        End With

    End Function

#End Region

    ''' <summary>
    ''' Returns True without prompting when every layer reports that it can reproject. Otherwise it
    ''' lists those that cannot and returns True only if the user answers OK.
    ''' </summary>
    Private Function CheckIfCanReprojectLayers() As Boolean
        Dim NonReprojectableLayers As New List(Of String)

        For Each lyr As IMapLayer In GISMap.GetAllLayers
            If Not lyr.CanReproject Then NonReprojectableLayers.Add(lyr.LegendText)
        Next

        If NonReprojectableLayers.Count = 0 Then
            Return True
        Else
            Dim msg As String = "The following layers cannot be reprojected, so if you proceed to change your map projection, items will appear at the wrong location:\n\n"
            For Each NonCanReprojectLayer As String In NonReprojectableLayers
                msg &= "\t" & NonCanReprojectLayer & "\n"
            Next
            msg &= "\nDo you want to proceed anyway?"
            Return (WarningMsg(msg, "", Nothing, False, "WRDB Warning") = DialogResult.OK)
        End If

    End Function

    ''' <summary>
    ''' Draws the map at its current client size into a bitmap and puts it on the clipboard; any
    ''' failure is reported through the error form rather than passed to the caller.
    ''' </summary>
    Friend Sub CopyMap(ByVal Map As Map)

        Try
            Dim img As New Bitmap(Map.ClientRectangle.Width, Map.ClientRectangle.Height)
            Map.DrawToBitmap(img, New Rectangle(0, 0, Map.ClientRectangle.Width, Map.ClientRectangle.Height))
            My.Computer.Clipboard.SetImage(img)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

End Class
