' A dialog that builds an interpolated raster from a numeric field of a polygon or point map
' layer, adds it to the map, and can also produce a contour shapefile from it. On load, the layer
' list is filled from the map, and picking a layer refills the field list with that layer's
' numeric columns. OK asks for an output file, builds a clsRaster from the chosen settings, and
' adds the results to the map and legend. Control values are kept under the "WRDB6" key: Load
' restores them and OK saves them.
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports WRDB.Data
Public Class frmCreateRaster

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim sdlgFileSave As New SaveFileDialog
        With sdlgFileSave
            .Filter = DataManager.DefaultDataManager.RasterWriteFilter
            .AddExtension = True
            .DefaultExt = ".bdg"
            .OverwritePrompt = True
            .Title = "Create Raster Layer"
        End With

        If sdlgFileSave.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

            ' Whatever extension the user picks, the output is written with ".bgd".
            Dim strName As String = System.IO.Path.ChangeExtension(sdlgFileSave.FileName, ".bgd")

            ' Cell size and maximum distance go to clsRaster as the raw text box contents, while
            ' point count and exponent are converted to integers from the up-down controls.
            Dim objRaster As New clsRaster(GisForm.GetLayer(Me.cboLayer.Text), Me.cboField.Text, strName, Me.txtCellSize.Text, CInt(udNumPts.Value),
                                       Me.txtMaxDist.Text, CInt(udExponent.Value))

            Dim FinalRaster As Raster = Nothing

            Select Case Me.cboMethod.SelectedIndex

                Case 0
                    FinalRaster = objRaster.CreateRaster

                Case 1

                Case 2

            End Select

            ' Without a raster, the sub returns here, so settings are not saved and the dialog
            ' stays open.
            If FinalRaster Is Nothing Then Exit Sub

            clsRaster.CreateScheme(GISForm.GISMap.AddLayer(FinalRaster.Filename))

            If Me.chkContour.Checked Then

                Dim fsContour As FeatureSet = objRaster.CreateContours(FinalRaster)

                ' The contour shapefile shares the raster's base name, so "flow.bgd" yields
                ' "flow.shp" in the same folder.
                Dim strContour As String = System.IO.Path.ChangeExtension(strName, "shp")
                fsContour.SaveAs(strContour, True)

                GISForm.GISMap.AddLayer(strContour)

            End If

            objRaster = Nothing
            GISForm.Refresh()
            GISForm.GISLegend.Refresh()

        End If

        sdlgFileSave = Nothing
        WRDB.Data.SetControlValues("WRDB6", Me)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cboLayer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboLayer.SelectedIndexChanged

        ' SelectedIndex is -1 when nothing is selected, and no field list is built then.
        If Me.cboLayer.SelectedIndex <> -1 Then

            With Me.cboField.Items

                .Clear()

                Dim fsPoint As FeatureSet = GetFeatureSet(GisForm.GISMap, Me.cboLayer.Text)

                For intIndex As Integer = 0 To fsPoint.DataTable.Columns.Count() - 1

                    Dim objType As Type = fsPoint.DataTable.Columns.Item(intIndex).DataType()
                    Dim strName As String = fsPoint.DataTable.Columns.Item(intIndex).ColumnName()

                    ' Only Double, Single and Integer columns are offered, so Long or Decimal
                    ' columns are left out.
                    If objType = GetType(Double) Or objType = GetType(Single) Or objType = GetType(Integer) Then
                        .Add(strName)
                    End If

                Next intIndex

                ' The first field is selected only when none is already chosen.
                If Me.cboField.Text = "" And Me.cboField.Items.Count > 0 Then Me.cboField.SelectedIndex = 0

            End With

        End If

    End Sub

    Private Sub frmCreateRaster_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        With Me.cboLayer.Items

            .Clear()

            Dim al As IMapPolygonLayer

            ' Layers are listed by legend text, which btnOK later passes to GetLayer, so layers
            ' without legend text are skipped.
            For Each al In GisForm.GISMap.GetPolygonLayers
                If Not String.IsNullOrEmpty(al.LegendText) Then
                    .Add(al.LegendText)
                End If

            Next al

            Dim pl As IMapPointLayer

            For Each pl In GisForm.GISMap.GetPointLayers
                If Not String.IsNullOrEmpty(pl.LegendText) Then
                    .Add(pl.LegendText)
                End If

            Next pl

        End With

        ' Setting SelectedIndex fires cboLayer_SelectedIndexChanged, which fills the field list
        ' for the first layer.
        If Me.cboLayer.Items.Count > 0 Then Me.cboLayer.SelectedIndex = 0

        Me.cboMethod.Items.AddRange(New String() {"Inverse Distance", "IDW WContour", "Cressman"})

        ' These defaults are set before GetControlValues, so any values saved from an earlier OK
        ' replace them.
        Me.udNumPts.Value = 5
        Me.txtCellSize.Text = 50
        Me.txtMaxDist.Text = 500

        GetControlValues("WRDB6", Me)

    End Sub

End Class
