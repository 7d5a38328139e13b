' Fills its lists from GISForm's map layers on load, refills the field list each time the source
' layer changes, and does all the work in the OK handler. That handler checks the size first, then
' runs under a cancellation source made from GISForm.Cancellation. In dynamic mode it writes the
' settings and leaves the rebuild to GISForm. Otherwise it builds a point layer, has clsGrid write
' a shapefile on a worker thread, loads that file into the map and colours it.
Imports System.IO
Imports System.Threading
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports WRDB.Data

''' <summary>
''' Creates a grid layer whose cells are interpolated (IDW, through clsGrid) from a numeric field of
''' a point or polygon layer (polygons by their centroids), optionally clipped by a polygon layer.
''' With chkEnableDynamicGrid shown, the grid is instead the map's station grid, rebuilt at each
''' animation step: the cell and clipping choices go to the GIS settings and the grid layer is
''' created or removed.
''' </summary>
Public Class frmCreateGrid

    Private Sub frmCreateGrid_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' (None) is added first, so index 0 of the clip list always means no clipping, which
        ' btnOK_Click relies on.
        cboClipLayer.Items.Add("(None)")
        For Each lyr As ILayer In GISForm.GISMap.GetAllLayers
            ' Layers are matched later only by this legend text, through GetLayer.
            If TypeOf lyr Is PointLayer OrElse TypeOf lyr Is PolygonLayer Then cboLayerSource.Items.Add(lyr.LegendText)
            If TypeOf lyr Is PolygonLayer Then cboClipLayer.Items.Add(lyr.LegendText)
        Next
        If cboLayerSource.Items.Count > 0 Then cboLayerSource.SelectedIndex = 0
        cboClipLayer.SelectedIndex = 0
        txtGridSize.Text = ApplicationSettings.GisOutputGridSize
        chkSimplifyClipping.Checked = ApplicationSettings.GisSimplifyClipping
        ' Here the check box starts from whether a grid layer already exists. The clip list is set
        ' to the layer whose file is saved in settings, if that layer is listed.
        If chkEnableDynamicGrid.Visible Then
            chkEnableDynamicGrid.Checked = GISForm.WRDBGridLayer IsNot Nothing
            Dim clip = GISForm.GetLayer(ApplicationSettings.GisClippingLayerFilename)
            If clip IsNot Nothing AndAlso cboClipLayer.Items.Contains(clip.LegendText) Then cboClipLayer.Text = clip.LegendText
        End If
    End Sub

    Private Sub cboLayerSource_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLayerSource.SelectedIndexChanged
        ' When the text is not a feature layer or it has no numeric column, the list stays empty
        ' and OK warns instead of creating a grid.
        cboField.Items.Clear()
        Dim lyr = TryCast(GISForm.GetLayer(cboLayerSource.Text), FeatureLayer)
        If lyr Is Nothing Then Exit Sub
        For Each col As DataColumn In lyr.DataSet.DataTable.Columns
            Select Case Type.GetTypeCode(col.DataType)
                ' Only integer and floating-point columns are offered, so text, date and Boolean
                ' fields never appear.
                Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    cboField.Items.Add(col.ColumnName)
            End Select
        Next
        If cboField.Items.Count > 0 Then cboField.SelectedIndex = 0
    End Sub

    Private Async Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Val reads only the leading number: "12x" gives 12 and "abc" gives 0, which is rejected
        ' together with negative values.
        Dim gridSize As Double = Val(txtGridSize.Text)
        If gridSize <= 0 Then
            WarningMsg("Please enter a positive number of cells or cell size.")
            Exit Sub
        End If
        ' Index 0 is (None), so clipLayer is Nothing unless a real polygon layer is picked.
        Dim clipLayer As ILayer = If(cboClipLayer.SelectedIndex > 0, GISForm.GetLayer(cboClipLayer.Text), Nothing)
        Using cts = New CancellationTokenSourceEx(GISForm.Cancellation)
            Try
                btnOK.Enabled = False
                Cursor = Cursors.WaitCursor
                Dim ct As CancellationToken = cts.Token
                If chkEnableDynamicGrid.Visible Then
                    ' CInt rounds to an even integer on ties, so 2.5 is saved as 2 and 0.3 as 0.
                    ApplicationSettings.GisOutputGridSize = CInt(gridSize)
                    ' A clip layer is stored by its file name. No clip layer, or one that is not a
                    ' feature layer, stores an empty string.
                    ApplicationSettings.GisClippingLayerFilename = If(TypeOf clipLayer Is FeatureLayer, CType(clipLayer, FeatureLayer).DataSet.Filename, "")
                    ApplicationSettings.GisSimplifyClipping = chkSimplifyClipping.Checked
                    ' The old grid is always removed first. Unchecking the box therefore leaves
                    ' the map without a grid layer.
                    If GISForm.WRDBGridLayer IsNot Nothing Then
                        GISForm.GISMap.Layers.Remove(GISForm.WRDBGridLayer)
                        GISForm.WRDBGridLayer = Nothing
                    End If
                    ' AndAlso skips CreateGridLayer when the box is unchecked. The scheme and
                    ' refresh run only when creation returns True.
                    If chkEnableDynamicGrid.Checked AndAlso Await GISForm.CreateGridLayer(GISForm.prog, ct) Then
                        GISForm.CreateGridScheme(GISForm.prog, ct)
                        Await GISForm.RefreshGridAsync(GISForm.prog, ct)
                    End If
                Else
                    Dim source = TryCast(GISForm.GetLayer(cboLayerSource.Text), FeatureLayer)
                    If source Is Nothing OrElse cboField.Text = "" Then
                        WarningMsg("Please select the source layer and the field to interpolate.")
                        Exit Sub
                    End If
                    ' Point layers are used as they are.
                    Dim points As MapPointLayer = TryCast(source, MapPointLayer)
                    If points Is Nothing Then
                        ' Polygon values are placed at the polygons' centroids.
                        Dim fs As New PointShapefile
                        ' The table copy and the centroids keep the same order, so row n still
                        ' describes feature n.
                        fs.DataTable = source.DataSet.DataTable.Copy
                        For Each f In source.DataSet.Features
                            fs.Features.Add(New Feature(f.Geometry.Centroid))
                        Next
                        fs.Projection = source.DataSet.Projection
                        points = New MapPointLayer(fs)
                    End If
                    ' The same source file and field always give the same path in LayerDirectory.
                    Dim fileName As String = Path.Combine(GISForm.LayerDirectory, $"{Path.GetFileNameWithoutExtension(source.DataSet.Filename)}_{cboField.Text}_Grid.shp")
                    Dim grid As New clsGrid(points, cboField.Text, fileName,
                        If(optNumCells.Checked, clsGrid.enumCellSizeOption.NumCells, clsGrid.enumCellSizeOption.CellSize), gridSize,
                        clsGrid.enumInterpMethod.IDW, ApplicationSettings.GisNumPoints, Double.MaxValue, 2, ApplicationSettings.GisAdvancedInterpolation,
                        0.001, 5000, GISForm.AnimationInfo.NumCategories, clipLayer, chkSimplifyClipping.Checked)
                    ' Create runs on a worker thread so the form stays responsive. False means no
                    ' cell could be made.
                    If Not Await Task.Run(Function() grid.Create(GISForm.prog, ct)) Then
                        WarningMsg("No grid cells could be created over that layer.")
                        Exit Sub
                    End If
                    GISForm.AddLayer(fileName, , True)
                    ' The grid needs the loaded layer before GridUpdateAsync can fill in its
                    ' values.
                    grid.lyrGrid = GISForm.GetLayer(fileName)
                    If Await grid.GridUpdateAsync(cboField.Text, GISForm.prog, ct) Then
                        grid.lyrGrid.Symbology = grid.GridScheme(1, 0, False, "N2", ApplicationSettings.GisGridOpacity, Nothing)
                    End If
                    GISForm.GISMap.Refresh()
                End If
                ' Only a finished build reaches this point. The Exit Sub paths keep the form open,
                ' and Finally still re-enables the button.
                DialogResult = DialogResult.OK
                Close()
            Catch ex As Exception
                ' Any exception, cancellation included, ends up here and leaves the form open.
                WarningMsg("The grid could not be created.", "", ex)
            Finally
                btnOK.Enabled = True
                Cursor = Cursors.Default
            End Try
        End Using
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
