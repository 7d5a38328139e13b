' Saves the GIS form's map state, either as a DotSpatial project through the app manager's
' serialization manager when the file ends in .dspx, or otherwise as an INI-style .gis file
' through clsIniFile. It also lets the user save the selected vector layer as a shapefile. A
' private structure derives mode-dependent flags and a default settings path from an enumMode
' value. SettingsSave warns about layers in the temporary folder and asks for a file name when
' needed. It then writes view extents, display choices, animation settings, filters, visible
' layers and graph objects, and clears IsModified only after a successful write.
#Region "Imports statements"

Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms.ComboBox
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Data.Forms
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports DotSpatial.Symbology.Forms
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Graph
Imports WRDB.Webmap

#End Region

Partial Public Class frmGIS
	Inherits Form

#Region "Declarations Section"

	''' <summary>
	''' Holds flags for the form that Initialize derives from one enumMode value, so each mode's
	''' abilities are set in a single place.
	''' </summary>
	Private Structure structMode

#Region "Member Variables"

		Public AllowAnimation As Boolean
		Public AllowStationSelection As Boolean
		Public DataItemsVisible As Boolean
		Public DataTableName As String
		Public DisplayCoordsByType As Boolean
		Public LastSettingsFilename As String
		Public SelectStationsFromDataTable As Boolean

#End Region

#Region "Methods"

		Public Sub Initialize(ByVal WRDBShapeDirectory As String, ByVal Mode As enumMode)

			' For example, directory "C:\Shapes" in Animate mode gives "C:\Shapes\LastAnim.GIS",
			' and every other mode gives "C:\Shapes\LastGIS.GIS". The directory must therefore
			' come without a trailing backslash.
			LastSettingsFilename = WRDBShapeDirectory & IIf(Mode = enumMode.Animate, "\LastAnim.GIS", "\LastGIS.GIS")

			DataItemsVisible = Mode = enumMode.Animate Or
												 Mode = enumMode.SelectPolygons

			AllowAnimation = Mode = enumMode.Animate Or
											 Mode = enumMode.OutputData

			AllowStationSelection = Mode = enumMode.SelectStations Or
																Mode = enumMode.StationsList Or
																Mode = enumMode.SelectPolygons

			DisplayCoordsByType = Mode = enumMode.DisplayStations Or
														Mode = enumMode.SelectStations

			' With no project open, DataTableName and SelectStationsFromDataTable keep their
			' earlier values, which are Nothing and False on a fresh structure.
			If WRDBProject IsNot Nothing Then
				If Mode = enumMode.SelectStations Then
					DataTableName = WRDBProject.FullTableName(ActiveTableName)
				Else
					DataTableName = TempData
				End If

				' AndAlso binds tighter than OrElse, so this is OutputData, or SelectStations
				' without GisQuickTable. For example, SelectStations with GisQuickTable True gives
				' False.
				SelectStationsFromDataTable = Mode = enumMode.OutputData OrElse
																			Mode = enumMode.SelectStations AndAlso
																			Not ApplicationSettings.GisQuickTable
			End If

		End Sub

#End Region

	End Structure

#End Region

#Region "Menu Click Events"

	''' <summary>
	''' Save the data to a .GIS file
	''' </summary>
	''' <param name="_FileName">Path with file name to save the .GIS file</param>
	''' <param name="SaveAs">Whether SaveAs menu was clicked or a pre-existing file should be used</param>
	Private Function SettingsSave(ByRef _FileName As String, Optional ByVal SaveAs As Boolean = False) As Boolean

		' Any exception below is reported through frmError and returns False, and IsModified keeps
		' its earlier value.
		Try
			'Save the layer files used
			For Each Layer As IMapLayer In GISMap.Layers
				' Only feature layers are checked for temporary locations; other layer types pass
				' without a warning.
				If TypeOf Layer Is FeatureLayer Then
					Dim fs As IFeatureSet = CType(Layer, FeatureLayer).DataSet

					If fs.FilePath IsNot Nothing AndAlso
						 Path.GetDirectoryName(fs.Filename).StartsWith(clsProject.TempPathRoot) Then
						' Cancel stops the save before any file is chosen or deleted, and the user
						' is asked once per such layer.
						If WarningMsg($"The layer named {Layer.LegendText} is saved in a temporary folder which may not be available when you next load the .GIS file. Before saving, you may want to save that layer to a different location. Do you want to continue anyway?") = DialogResult.Cancel Then
							Return False
						End If
					End If
				End If
			Next

			' _FileName is ByRef, so a name chosen here flows back to the caller for later saves.
			If SaveAs Or _FileName = "" Then
				Dim SaveFileDialog1 As New SaveFileDialog With {
					.AddExtension = True,
					.CheckPathExists = True,
					.CreatePrompt = False,
					.DefaultExt = ".gis",
					.Filter = "WRDB GIS File|*.gis|MapWindow " & GISAppManager.SerializationManager.SaveDialogFilterText,
					.FilterIndex = 0,
					.OverwritePrompt = True,
					.Title = "Save GIS Project File",
					.ValidateNames = True
				}
				' Cancelling the dialog returns False without touching any file.
				If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
					_FileName = SaveFileDialog1.FileName
					ResetTitleBar()
					SaveFileDialog1.Dispose()
				Else
					SaveFileDialog1.Dispose()
					Return False
				End If
			End If

			' The target is removed first, so nothing from an earlier save under the same name is
			' carried into the new one.
			DeleteFileIfExists(_FileName)

			' The comparison ignores case, so "Map.DSPX" takes the DotSpatial path. Any other
			' extension, or none, takes the .gis path.
			If String.Equals(Path.GetExtension(_FileName), ".dspx", StringComparison.InvariantCultureIgnoreCase) Then
				If SaveAs Then frmInfoMsg.ShowInfoMsg("Save as DotSpatial File", "You can save the map information in a DotSpatial-compatible .dspx format. This promises to have the highest fidelity for layer thematic mapping but currently suffers from the flaw that all layer files must reside in the same folder as the .dspx file. In addition, there are some stability and performance issues with this format.")
				With GISAppManager.SerializationManager
					'Save all the other settings
					.SetCustomSetting(enumKey.GIS_XMin.ToString, GISMap.ViewExtents.MinX.ToString)
					.SetCustomSetting(enumKey.GIS_XMax.ToString, GISMap.ViewExtents.MaxX.ToString)
					.SetCustomSetting(enumKey.GIS_YMin.ToString, GISMap.ViewExtents.MinY.ToString)
					.SetCustomSetting(enumKey.GIS_YMax.ToString, GISMap.ViewExtents.MaxY.ToString)
					.SetCustomSetting(enumKey.GIS_Display.ToString, cboStatistic.Text)
					' Only the text before the first DashSeparator in the variable box is stored.
					.SetCustomSetting(enumKey.GIS_PCode.ToString, cboVariable.Text.SplitString(DashSeparator)(0))
					.SetCustomSetting(enumKey.GIS_Aggregate.ToString, Aggregate.ToString)
					.SetCustomSetting(enumKey.GIS_DateTime.ToString, AnimationInfo.ThisDate.ToString)
					' Speed is written one higher than held, so speed 0 is stored as 1 and a
					' reader must undo the offset.
					.SetCustomSetting(enumKey.GIS_AnimSpeed.ToString, AnimationInfo.Speed + 1)
					.SetCustomSetting(enumKey.GIS_DataLayer.ToString, AnimationInfo.DataLayerName)
					.SetCustomSetting(enumKey.GIS_DataAttribute.ToString, AnimationInfo.DataAttribute)
					.SetCustomSetting(enumKey.GIS_DataField.ToString, AnimationInfo.DataField)
					.SetCustomSetting(enumKey.GIS_DataLinkageType.ToString, AnimationInfo.DataLinkageType)
					.SetCustomSetting(enumKey.GIS_DataVectors.ToString, AnimationInfo.DataShowVectors)
					.SetCustomSetting(enumKey.GIS_DataXField.ToString, AnimationInfo.DataXParm)
					.SetCustomSetting(enumKey.GIS_DataYField.ToString, AnimationInfo.DataYParm)
					.SetCustomSetting(enumKey.GIS_DataArrowLength.ToString, AnimationInfo.DataArrowLength.ToString)
					.SetCustomSetting(enumKey.GIS_DataArrowColor.ToString, AnimationInfo.DataArrowColor.Name)
					' Indexes 0 to 4 are read, so Colors needs at least five entries; otherwise
					' the exception is caught and the save fails.
					.SetCustomSetting(enumKey.GIS_DataColor0.ToString, AnimationInfo.Colors(0).Name)
					.SetCustomSetting(enumKey.GIS_DataColor1.ToString, AnimationInfo.Colors(1).Name)
					.SetCustomSetting(enumKey.GIS_DataColor2.ToString, AnimationInfo.Colors(2).Name)
					.SetCustomSetting(enumKey.GIS_DataColor3.ToString, AnimationInfo.Colors(3).Name)
					.SetCustomSetting(enumKey.GIS_DataColor4.ToString, AnimationInfo.Colors(4).Name)
					.SetCustomSetting(enumKey.GIS_DataInvert.ToString, AnimationInfo.InvertColor.ToString)
					.SetCustomSetting(enumKey.GIS_DataMinThresholdValue.ToString, AnimationInfo.MinThresholdValue.ToString)
					.SetCustomSetting(enumKey.GIS_DataMaxThresholdValue.ToString, AnimationInfo.MaxThresholdValue.ToString)
					.SetCustomSetting(enumKey.GIS_NumCategories.ToString, AnimationInfo.NumCategories.ToString)
					.SetCustomSetting(enumKey.GIS_ScalingOption.ToString, AnimationInfo.ScalingOption)
					.SetCustomSetting(enumKey.GIS_LegendFontSize.ToString, AnimationInfo.LegendFontSize)
					' An empty name is stored when no data set is loaded.
					Dim sDataFile As String = ""
					If AnimationInfo.dsData IsNot Nothing Then sDataFile = AnimationInfo.dsData.FileName
					.SetCustomSetting(enumKey.GIS_DataFile.ToString, sDataFile)
					' The relative path is taken from the project file's own folder, so both the
					' absolute and the relative location are kept for reloading.
					.SetCustomSetting(enumKey.GIS_DataFileRelative.ToString, GetRelativePath(Path.GetDirectoryName(_FileName), sDataFile))

					.SaveProject(_FileName)
				End With

			Else
				If SaveAs Then frmInfoMsg.ShowInfoMsg("Save as GIS File", "You can save the map information in a WRDB GIS .gis format. This is the standard format but may not preserve all layer thematic mapping settings; however this format stores both the absolute and relative directories for each layer file to give you the most flexibility.")
				Dim IniFile As New clsIniFile(_FileName, True)
				With IniFile
					.SetKeyText("Settings", enumKey.GIS_XMin.ToString, GISMap.ViewExtents.MinX.ToString, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_XMax.ToString, GISMap.ViewExtents.MaxX.ToString, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_YMin.ToString, GISMap.ViewExtents.MinY.ToString, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_YMax.ToString, GISMap.ViewExtents.MaxY.ToString, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_Display.ToString, cboStatistic.Text, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_PCode.ToString, cboVariable.Text.SplitString(DashSeparator)(0), "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_Aggregate.ToString, Aggregate.ToString, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DateTime.ToString, AnimationInfo.ThisDate.ToString, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_AnimSpeed.ToString, AnimationInfo.Speed + 1, "alwayscreate")
					' The MoreCriteria section is written only when extra filters exist.
					If MoreCriteria IsNot Nothing Then
						With MoreCriteria
							' Sentinel bounds (Date.MinValue, Date.MaxValue, Double.MinValue,
							' Double.MaxValue) mean no limit and are written as empty strings.
							' Real bounds use the invariant culture, so the file reads the same
							' under any locale.
							IniFile.SetKeyText("MoreCriteria", "MinDate", IIf(.MinDate = Date.MinValue, "", .MinDate.ToString(CultureInfo.InvariantCulture)), "")
							IniFile.SetKeyText("MoreCriteria", "MaxDate", IIf(.MaxDate = Date.MaxValue, "", .MaxDate.ToString(CultureInfo.InvariantCulture)), "")
							IniFile.SetKeyText("MoreCriteria", "MinDepth", IIf(.MinDepth = Double.MinValue, "", .MinDepth.ToString(CultureInfo.InvariantCulture)), "")
							IniFile.SetKeyText("MoreCriteria", "MaxDepth", IIf(.MaxDepth = Double.MaxValue, "", .MaxDepth.ToString(CultureInfo.InvariantCulture)), "")
							IniFile.SetKeyText("MoreCriteria", "MinWidth", IIf(.MinWidth = Double.MinValue, "", .MinWidth.ToString(CultureInfo.InvariantCulture)), "")
							IniFile.SetKeyText("MoreCriteria", "MaxWidth", IIf(.MaxWidth = Double.MaxValue, "", .MaxWidth.ToString(CultureInfo.InvariantCulture)), "")

							' Choose picks the i-th list and its matching key name together. Each
							' list is joined with commas: codes "A" and "B" give "A,B", and an
							' empty list gives "".
							For i As Integer = 1 To 5
								Dim sPCodes As String = ""

								For Each sPCode As String In Choose(i, .lstCCodes, .lstLCodes, .lstQCodes, .lstSCodes, .lstStationTypes)
									sPCodes &= IIf(sPCodes = "", "", ",") & sPCode
								Next

								IniFile.SetKeyText("MoreCriteria", Choose(i, "CCodes", "LCodes", "QCodes", "SCodes", "StationTypes"), sPCodes, "")
							Next
						End With
					End If

					.SetKeyText("Settings", enumKey.GIS_DataLayer.ToString, AnimationInfo.DataLayerName, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataAttribute.ToString, AnimationInfo.DataAttribute, "alwayscreate")
					' Enum values are written as integers here, whereas the .dspx path passes
					' DataLinkageType and ScalingOption unconverted.
					.SetKeyText("Settings", enumKey.GIS_DataLinkageType.ToString, CInt(AnimationInfo.DataLinkageType), "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataVectors.ToString, AnimationInfo.DataShowVectors, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataXField.ToString, AnimationInfo.DataXParm, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataYField.ToString, AnimationInfo.DataYParm, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataArrowLength.ToString, AnimationInfo.DataArrowLength, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataArrowColor.ToString, AnimationInfo.DataArrowColor.Name, "alwayscreate")
					' Each color has its own key, so the order of these writes does not matter.
					.SetKeyText("Settings", enumKey.GIS_DataColor2.ToString, AnimationInfo.Colors(2).Name, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataColor0.ToString, AnimationInfo.Colors(0).Name, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataColor1.ToString, AnimationInfo.Colors(1).Name, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataColor3.ToString, AnimationInfo.Colors(3).Name, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataColor4.ToString, AnimationInfo.Colors(4).Name, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataInvert.ToString, AnimationInfo.InvertColor.ToString, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataMinThresholdValue.ToString, AnimationInfo.MinThresholdValue.ToString, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_DataMaxThresholdValue.ToString, AnimationInfo.MaxThresholdValue.ToString, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_NumCategories.ToString, AnimationInfo.NumCategories.ToString, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_ScalingOption.ToString, CInt(AnimationInfo.ScalingOption), "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_OverrideScheme.ToString, AnimationInfo.OverrideScheme, "alwayscreate")
					.SetKeyText("Settings", enumKey.GIS_LegendFontSize.ToString, AnimationInfo.LegendFontSize, "alwayscreate")
					' Each break value becomes a key with three decimals, so 1.5 is written as
					' "1.500". Two values that round to the same key end up as one entry.
					For Each kvp As Tuple(Of Double, Color) In AnimationInfo.CustomScheme
						.SetKeyText("CustomScheme", String.Format("{0:0.000}", kvp.Item1), kvp.Item2.Name, "alwayscreate")
					Next
					Dim sDataFile As String = ""
					If AnimationInfo.dsData IsNot Nothing Then sDataFile = AnimationInfo.dsData.FileName
					.SetKeyText("Settings", enumKey.GIS_DataFile.ToString, sDataFile, "alwayscreate")
					' The relative data path is based on the folder of the INI file being written.
					.SetKeyText("Settings", enumKey.GIS_DataFileRelative.ToString, GetRelativePath(Path.GetDirectoryName(.FileName), sDataFile), "alwayscreate")
					' The map projection is kept as an ESRI projection string.
					.SetKeyText("Settings", enumKey.Projection.ToString, ProjectProjection.ToEsriString, "alwayscreate")
					' The ActiveLayer key is omitted when no feature layer is active.
					If ActiveFeatureLayer IsNot Nothing Then .SetKeyText("Settings", enumKey.ActiveLayer.ToString, ActiveFeatureLayer.LegendText, "alwayscreate")

					' Only legend-visible layers are counted, so sections run Layer_0 to
					' Layer_(n-1) without gaps and NumLayers matches them. For example, three
					' layers with the middle one hidden give Layer_0, Layer_1 and NumLayers 2.
					Dim nLayer As Integer = 0
					For Each Layer As ILayer In GISMap.GetLayers
						If Layer.LegendItemVisible Then
							' A layer that is not an IMapLayer throws here, and the outer handler
							' aborts the save.
							LayerSave(IniFile, CType(Layer, IMapLayer), "Layer_" & nLayer)
							nLayer += 1
						End If
					Next
					.SetKeyText("Settings", enumKey.NumLayers.ToString, nLayer, "alwayscreate")

					' Graph objects are added to the same INI file before it is written out.
					GraphObjSave(IniFile)
					.Save("")
				End With
			End If

			' Reached only after the whole file was written in either format.
			IsModified = False
			Return True

		Catch ex As Exception
			frmError.ErrorMsg(, ex)
			Return False
		End Try
	End Function

	''' <summary>
	''' In OutputData and Animate modes this hands off to the export menu. In other modes it saves
	''' the selected feature layer's data set to a shapefile the user chooses.
	''' </summary>
	Private Sub mnuLayerSave_Click(sender As Object, e As EventArgs) Handles mnuLayerSave.Click

		If Mode = enumMode.OutputData Or Mode = enumMode.Animate Then
			mnuFileExport.PerformClick()
		Else
			If TypeOf GISMap.Layers.SelectedLayer Is FeatureLayer Then
				Dim fl As FeatureLayer = CType(GISMap.Layers.SelectedLayer, FeatureLayer)
				' The dialog starts with the layer's current file name.
				Dim f As String = Path.GetFileName(fl.DataSet.Filename)
				Dim sFile As String = ""

				' The starting folder is the remembered "AddLayer" registry setting, falling back
				' to WRDBPath.
				Dim SaveFileDialog1 As New SaveFileDialog With {
					.AddExtension = True,
					.CheckPathExists = True,
					.CreatePrompt = False,
					.DefaultExt = ".shp",
					.Filter = "Shape File (*.shp)|*.shp",
					.FilterIndex = 0,
					.OverwritePrompt = True,
					.Title = "Save Shape File As",
					.ValidateNames = True,
					.InitialDirectory = GetSetting("WRDB6", Name, "AddLayer", WRDBPath),
					.FileName = f
				}
				If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
					sFile = SaveFileDialog1.FileName
					' The chosen folder is remembered under the same "AddLayer" setting for the
					' next dialog.
					SaveSetting("WRDB6", Name, "AddLayer", Path.GetDirectoryName(SaveFileDialog1.FileName))
				End If
				SaveFileDialog1.Dispose()
				SaveFileDialog1 = Nothing

				' The data set is written, overwriting any existing file, only when a name was
				' chosen.
				If sFile <> "" Then fl.DataSet.SaveAs(sFile, True)
				fl = Nothing
			Else
				' Shown when the selected layer is not a feature layer or no layer is selected.
				WarningMsg("Please select a vector layer to save.")
			End If
		End If
	End Sub

#End Region

End Class
