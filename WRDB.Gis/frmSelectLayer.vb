' A dialog that links the current animation data set to one polygon layer of the map and records
' how its features match the data. The constructor fills the layer list from the map. The Load
' handler picks defaults, builds the linkage-type list from the data type and the layer's columns,
' and restores earlier choices from GISForm.AnimationInfo. The combo-box change handlers then
' refill the attribute and data-field lists in turn. OK writes the choices back to AnimationInfo,
' while Cancel leaves it untouched.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports WRDB.Data.clsData
Imports System.Windows.Forms

Public Class frmSelectLayer
    Private ReadOnly GISMap As Map

    Public Sub New(ByVal _GISMap As Map)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        GISMap = _GISMap

        ' Load the layer list with the named polygon layers of the map
        With cboLayerName.Items
            .Clear()

            ' Only polygon layers with legend text are listed, because the layer is later found
            ' again by that text through GetFeatureSet, GetLayer and GetLayerIndex.
            For Each Layer As IMapPolygonLayer In GISMap.GetPolygonLayers
                If Not String.IsNullOrEmpty(Layer.LegendText) Then
                    .Add(Layer.LegendText)
                End If
            Next
        End With
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub cboLayer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLayerName.SelectedIndexChanged
        ' The index is -1 when nothing is selected, so the attribute list is left as it is.
        If cboLayerName.SelectedIndex <> -1 Then
            With cboAttributeName.Items
                .Clear()

                ' The attribute list is rebuilt from the column names of the chosen layer's
                ' feature table.
                Dim FeatSet As FeatureSet = modGIS.GetFeatureSet(GISMap, cboLayerName.Text)
                For fldIndex As Integer = 0 To FeatSet.DataTable.Columns.Count - 1
                    Dim strFieldName As String = FeatSet.DataTable.Columns(fldIndex).ColumnName
                    .Add(strFieldName)
                    Dim enmFieldType = FeatSet.DataTable.Columns(fldIndex).DataType
                Next
                ' Picks the first column when no attribute text remains, so a layer with columns
                ' always starts with an attribute chosen.
                If cboAttributeName.Text = "" And cboAttributeName.Items.Count > 0 Then cboAttributeName.SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub cboLinkageType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLinkageType.SelectedIndexChanged
        cboDataField.Items.Clear()
        ' The data-field choices depend on the data type: BMDS gets the single entry "Segment
        ' Name", ControlPoint gets every station-table column, and any other type gets
        ' "Station_ID".
        Select Case GISForm.AnimationInfo.dsData.DataType
            Case enumDataType.BMDS
                cboDataField.Items.Add("Segment Name")
            Case enumDataType.ControlPoint
                With GISForm.AnimationInfo.dsData.GetStationTable.Columns
                    For i As Integer = 0 To .Count - 1
                        cboDataField.Items.Add(.Item(i).ColumnName)
                    Next
                End With
            Case Else
                cboDataField.Items.Add("Station_ID")
        End Select
        cboDataField.SelectedIndex = 0
        cboDataField.Enabled = True

        ' Each linkage type then decides which fields apply. ID and metadata linkages prefer a
        ' STATION_ID attribute. Segment Index prefers SEGID and needs no data field. The two I,J,K
        ' linkages use no attribute.
        Select Case cboLinkageType.Text
            Case "WRDB Station ID", "Segment Name", "Segment Metadata"
                If cboAttributeName.Items.Contains("STATION_ID") Then
                    cboAttributeName.Text = "STATION_ID"
                Else
                    cboAttributeName.SelectedIndex = 0
                End If
                cboAttributeName.Enabled = True
                cboDataField.SelectedIndex = 0
                cboDataField.Enabled = True
            Case "Segment Index"
                If cboAttributeName.Items.Contains("SEGID") Then
                    cboAttributeName.Text = "SEGID"
                Else
                    cboAttributeName.SelectedIndex = 0
                End If
                cboAttributeName.Enabled = True
                cboDataField.SelectedIndex = -1
                cboDataField.Enabled = False
            Case "Parse I,J,K from Segment Name"
                cboAttributeName.SelectedIndex = -1
                cboAttributeName.Enabled = False
                cboDataField.SelectedIndex = 0
                cboDataField.Enabled = False
            Case "I,J,K from Metadata"
                cboAttributeName.SelectedIndex = -1
                cboAttributeName.Enabled = False
                cboDataField.SelectedIndex = -1
                cboDataField.Enabled = False
            Case Else
                ' Unrecognised text leaves both lists as they were set above.
                Exit Sub
        End Select

    End Sub

    Private Sub chkVectors_CheckedChanged(sender As Object, e As EventArgs) Handles chkVectors.CheckedChanged
        ' The vector settings are shown only while vectors are turned on.
        tblVector.Visible = chkVectors.Checked
    End Sub

    Private Sub frmSelectLayer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblInfo.Text = $"The selected data file ({GISForm.AnimationInfo.dsData.FileName}) must be mapped to a specific polygon shapefile. Please select the existing layer corresponding to the shapefile, the type of linkage desired, and then (if appropriate) the attribute and data fields which contain either the WRDB Station ID or segment index."

        ' Default selections
        If cboLayerName.Items.Count > 0 Then cboLayerName.SelectedIndex = 0
        cboArrowColor.Text = "Black"



        ' Setting Text to a listed name selects that entry, which raises
        ' cboLayer_SelectedIndexChanged and rebuilds the attribute list for the saved layer.
        If Not String.IsNullOrEmpty(GISForm.AnimationInfo.DataLayerName) Then cboLayerName.Text = GISForm.AnimationInfo.DataLayerName

        ' Get the existing feature set
        Dim FeatSet As FeatureSet = modGIS.GetFeatureSet(GISMap, cboLayerName.Text)
        ' Without a matching feature set, the linkage list stays empty and no saved settings are
        ' restored.
        If FeatSet Is Nothing Then Exit Sub

        ' Load the linkage type list according to the data type and the feature set columns
        With cboLinkageType.Items
            .Clear()
            Select Case GISForm.AnimationInfo.dsData.DataType
                Case enumDataType.BMDS
                    .Add("Segment Name")
                    If FeatSet.DataTable.Columns.Contains("I") AndAlso FeatSet.DataTable.Columns.Contains("J") Then
                        .Add("Parse I,J,K from Segment Name")
                    End If
                    .Add("Segment Index")
                Case enumDataType.ControlPoint
                    .Add("Segment Metadata")
                    If FeatSet.DataTable.Columns.Contains("I") AndAlso FeatSet.DataTable.Columns.Contains("J") Then
                        .Add("Parse I,J,K from Segment Name")
                        Dim dtStation As DataTable = GISForm.AnimationInfo.dsData.GetStationTable
                        If dtStation.Columns.Contains("I") And dtStation.Columns.Contains("J") Then
                            .Add("I,J,K from Metadata")
                        End If

                    End If
                    .Add("Segment Index")
                Case Else
                    .Add("WRDB Station ID")
            End Select
        End With

        With GISForm.AnimationInfo
            cboXParm.Items.AddRange(.dsData.PCodes.ToArray())
            cboYParm.Items.AddRange(.dsData.PCodes.ToArray())

            Select Case .dsData.DataType
                Case enumDataType.BMDS
                    ' Choose maps the stored linkage value (0-based, hence +1) to a list position,
                    ' and Min keeps it in range when optional entries are missing. For example, a
                    ' stored 1 gives Choose(2, …) = 2. Without the parse entry the list has two
                    ' items, so Min(1, 2) = 1, which is still "Segment Index". Setting the index
                    ' runs cboLinkageType_SelectedIndexChanged, so the saved attribute and field
                    ' below must be applied afterwards or they would be overwritten.
                    cboLinkageType.SelectedIndex = Math.Min(cboLinkageType.Items.Count - 1, Choose(.DataLinkageType + 1, 0, 2, 1, 0))
                Case enumDataType.ControlPoint
                    cboLinkageType.SelectedIndex = Math.Min(cboLinkageType.Items.Count - 1, Choose(.DataLinkageType + 1, 0, 3, 1, 2))
                Case Else
                    cboLinkageType.SelectedIndex = 0
            End Select
            If .DataAttribute <> "" Then cboAttributeName.Text = .DataAttribute
            If .DataField <> "" Then cboDataField.Text = .DataField

            chkVectors.Checked = .DataShowVectors
            cboXParm.Text = .DataXParm
            cboYParm.Text = .DataYParm
            ' Falls back to the first parameter when the saved name is not in the list.
            If cboXParm.Items.Count > 0 AndAlso cboXParm.SelectedIndex = -1 Then cboXParm.SelectedIndex = 0
            If cboYParm.Items.Count > 0 AndAlso cboYParm.SelectedIndex = -1 Then cboYParm.SelectedIndex = 0
            ' The saved length is capped at the control's maximum, because a NumericUpDown rejects
            ' values above it.
            nudArrowLength.Value = CDec(Math.Min(CDbl(nudArrowLength.Maximum), .DataArrowLength))
            ' The colour is kept by name and turned back into a Color with Color.FromName on OK.
            cboArrowColor.Text = .DataArrowColor.Name
        End With

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        With GISForm.AnimationInfo
            .DataLayerName = cboLayerName.Text
            ' The layer object is looked up again by its legend text, so it always matches the
            ' saved name.
            .DataLayer = CType(GISForm.GetLayer(.DataLayerName), MapPolygonLayer)
            .DataAttribute = cboAttributeName.Text

            Select Case cboLinkageType.Text
                Case "Segment Name", "WRDB Station ID"
                    .DataLinkageType = frmGIS.enumLinkageType.StationID
                Case "Segment Metadata"
                    .DataLinkageType = frmGIS.enumLinkageType.Metadata
                    ' The metadata field is stored only for the metadata linkage.
                    .dsData.MetadataField = cboDataField.Text
                Case "Segment Index"
                    .DataLinkageType = frmGIS.enumLinkageType.SegmentNum
                Case "Parse I,J,K from Segment Name"
                    .DataLinkageType = frmGIS.enumLinkageType.ParseIJK
                Case "I,J,K from Metadata"
                    .DataLinkageType = frmGIS.enumLinkageType.IJKtoIJK
                ' An unlisted linkage text leaves the previous linkage type in place.
                Case Else
            End Select


            .DataField = cboDataField.Text
            ' The layer index is also resolved from the legend text chosen above.
            .DataHandle = GetLayerIndex(GISMap, .DataLayerName)
            .DataShowVectors = chkVectors.Checked
            .DataXParm = cboXParm.Text
            .DataYParm = cboYParm.Text
            .DataArrowLength = nudArrowLength.Value
            .DataArrowColor = System.Drawing.Color.FromName(cboArrowColor.Text)
        End With

        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
