' Dialog that clips a chosen raster or polygon layer on the GIS map to a chosen polygon layer. On
' load it fills the source list with named raster and polygon layers and the clip list with named
' polygon layers other than the project grid. OK clips the source, redraws the map and saves the
' control values. If the project grid was clipped, it is recomputed, and the clip polygon's file
' can be saved as the project clipping layer.
Imports WRDB.Controls
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports WRDB.Data

Public Class frmClip

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub cboSourceLayer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSourceLayer.SelectedIndexChanged
        ' The reset option applies only when a project is open and the grid layer is the source;
        ' btnOK checks this Visible state before saving the setting.
        chkResetProjectClippingLayer.Visible = WRDBProject IsNot Nothing AndAlso cboSourceLayer.Text = WRDBGridLayerName
    End Sub

    Private Sub frmCreateRaster_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            Dim gridfound As Boolean = False
            With cboSourceLayer.Items
                .Clear()
                For Each pLayer As IMapRasterLayer In GISForm.GISMap.GetRasterLayers
                    If Not String.IsNullOrEmpty(pLayer.LegendText) Then .Add(pLayer.LegendText)
                Next
                For Each pLayer As IMapPolygonLayer In GISForm.GISMap.GetPolygonLayers
                    If Not String.IsNullOrEmpty(pLayer.LegendText) Then .Add(pLayer.LegendText)
                    ' The flag makes the project grid the default source; without it the first
                    ' listed layer is chosen.
                    If pLayer.LegendText = WRDBGridLayerName Then gridfound = True
                Next
            End With

            If gridfound Then
                cboSourceLayer.Text = WRDBGridLayerName
            ElseIf cboSourceLayer.Items.Count > 0 Then
                cboSourceLayer.SelectedIndex = 0
            End If

            With cboPolyLayer.Items
                .Clear()
                For Each pLayer As IMapPolygonLayer In GISForm.GISMap.GetPolygonLayers
                    If Not String.IsNullOrEmpty(pLayer.LegendText) Then
                        ' The grid layer is left out so it cannot be chosen to clip itself.
                        If pLayer.LegendText <> WRDBGridLayerName Then .Add(pLayer.LegendText)
                    End If
                Next
            End With

            If cboPolyLayer.Items.Count > 0 Then cboPolyLayer.SelectedIndex = 0

            ' Saved values are restored only when both lists have entries. They use the same
            ' "WRDB6" key that btnOK writes after a successful clip.
            If cboSourceLayer.Items.Count > 0 AndAlso cboPolyLayer.Items.Count > 0 Then GetControlValues("WRDB6", Me)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Async Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Using cts = New CancellationTokenSourceEx(GISForm.Cancellation)
            Try
            ' If either list has no selection, nothing happens and the dialog stays open.
            If cboSourceLayer.SelectedIndex = -1 OrElse cboPolyLayer.SelectedIndex = -1 Then
                Exit Sub
            End If

            Dim PolyLayer As FeatureLayer = GISForm.GetLayer(cboPolyLayer.Text)
            Dim RasterLayer As Layer = GISForm.GetLayer(cboSourceLayer.Text)

            ' Polygon (feature) sources go to the grid clipper; any other layer is clipped as a
            ' raster.
            If TypeOf RasterLayer Is FeatureLayer Then
                clsGrid.LayerClipWithPolygon(RasterLayer, PolyLayer)
            Else
                clsRaster.ClipWithPolygon(RasterLayer, PolyLayer)
            End If

            ' A clipped raster is removed and reloaded from its file, so the map shows the clipped
            ' data.
            If Not TypeOf RasterLayer Is FeatureLayer Then
                GISForm.GISMap.Layers.Remove(RasterLayer)
                GISForm.GISMap.AddLayer(CType(RasterLayer, DotSpatial.Symbology.RasterLayer).Filename)
            End If

            GISForm.GISMap.Invalidate()
            GISForm.Refresh()
            GISForm.GISLegend.Refresh()

            SetControlValues("WRDB6", Me)

            ' update the grid if needed
            If WRDBProject IsNot Nothing AndAlso GISForm.WRDBGridLayer Is RasterLayer AndAlso GISForm.WRDBGrid IsNot Nothing Then
                Dim grd As clsGrid = GISForm.WRDBGrid

                If Await grd.GridComputeStationWeightsAsync(False, GISForm.prog, cts.Token) Then
                    If Await grd.GridUpdateAsync("", GISForm.prog, cts.Token) Then
                        Try
                            grd.lyrGrid.Symbology = grd.GridScheme(Double.MaxValue, Double.MinValue, False, "N2", 100, Nothing)
                        Catch ex As Exception
                            ' Symbology is cleared before rethrowing; the outer handler reports
                            ' the error and the dialog stays open.
                            grd.lyrGrid.Symbology = Nothing
                            Throw New Exception("Unable to create layer scheme.", ex)
                        End Try
                    End If
                End If
            End If

            If WRDBProject IsNot Nothing AndAlso chkResetProjectClippingLayer.Visible AndAlso chkResetProjectClippingLayer.Checked Then
                Dim settings As clsApplicationSettings = ApplicationSettings
                settings.GisClippingLayerFilename = CType(GISForm.GetLayer(cboPolyLayer.Text), DotSpatial.Symbology.PolygonLayer).DataSet.Filename
                settings.SaveSettings()
            End If

            ' The dialog closes with OK only when every step above finished without an exception.
            DialogResult = DialogResult.OK
            Me.Close()
            Catch ex As Exception
                frmError.ErrorMsg("", ex, Nothing)
            End Try
        End Using
    End Sub

End Class
