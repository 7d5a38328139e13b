' Shows the GIS options dialog, applies what the user chose, and redraws the map to match. Each
' pass builds a fresh dialog from the form's AnimationInfo. On OK or Retry it first writes
' display, label and contour settings to ApplicationSettings and saves them, but only while a
' project is open. It then writes the animation colours, thresholds and categories back to
' AnimationInfo. After that it either opens the colouring-scheme command or rebuilds the station
' summary, animation, layers, trackbar and legend, in that order.
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports Ookii.Dialogs.WinForms
Imports WRDB.Data
Imports WRDB.Data.Enums

Partial Public Class frmGIS
    Inherits Form

#Region " Plot Options "

    ''' <summary>
    ''' One async handler serves the legend menu, the view menu and the toolbar button, so all three
    ''' open the same dialog.
    ''' </summary>
    Private Async Sub mnuDataOptions_Click(sender As Object, e As EventArgs) Handles mnuLegendOptions.Click, mnuViewOptions.Click, tbViewOptions.Click

        ' One cancellation source serves every refresh call in this click. The Retry label sits
        ' inside the Using, so repeated passes share it, and it is disposed only after the last
        ' pass.
        Dim boCancel As New CancellationTokenSourceEx(Cancellation)

        Using boCancel

            Dim boResult As DialogResult
' Jump target when the dialog returns Retry. A new dialog is created and loaded from the
' current animation options each time.
here:
            ' A new dialog each pass is required because the previous one is disposed just before
            ' the GoTo.
            Dim ofrm As New frmGISOptions

            With ofrm
                ' Colors is read at indexes 0 to 4, so it must hold at least five entries. Names
                ' go out as text and come back through Color.FromName.
                .cboColor0.Text = Me.AnimationInfo.Colors(0).Name
                .cboColor1.Text = Me.AnimationInfo.Colors(1).Name
                .cboColor2.Text = Me.AnimationInfo.Colors(2).Name
                .cboColor3.Text = Me.AnimationInfo.Colors(3).Name
                .cboColor4.Text = Me.AnimationInfo.Colors(4).Name
                .chkInvert.Checked = Me.AnimationInfo.InvertColor
                ' Thresholds are shown as plain text. A threshold stored as NaN appears as "NaN".
                .txtThresholdMin.Text = Me.AnimationInfo.MinThresholdValue
                .txtThresholdMax.Text = Me.AnimationInfo.MaxThresholdValue
                .txtValueCategories.Value = Me.AnimationInfo.NumCategories

                ' ScalingOption is used directly as a list index, so its values must match the
                ' combo's item positions.
                .cboScalingOption.SelectedIndex = AnimationInfo.ScalingOption
                .chkOverrideScheme.Checked = AnimationInfo.OverrideScheme
                .txtFontSize.Value = AnimationInfo.LegendFontSize
                boResult = .ShowDialog(Me)

                ' Retry applies the options just like OK, and the dialog is then shown again.
                If boResult = Windows.Forms.DialogResult.OK OrElse boResult = Windows.Forms.DialogResult.Retry Then

                    ' Application-wide settings change only when a project is loaded. The
                    ' animation settings below are applied either way.
                    If WRDBProject IsNot Nothing Then

                        ' Enum.Parse throws if the combo text is not a member name of the enum.
                        ' The combo lists must therefore hold exact member names.
                        ApplicationSettings.GisPointColor = CType([Enum].Parse(GetType(WRDB.Data.clsApplicationSettings.enumGISPointColor), .cboPointColor.Text), WRDB.Data.clsApplicationSettings.enumGISPointColor)
                        ApplicationSettings.GisPointSize = CType([Enum].Parse(GetType(WRDB.Data.clsApplicationSettings.enumGISPointSize), .cboPointSize.Text), WRDB.Data.clsApplicationSettings.enumGISPointSize)
                        ApplicationSettings.GisPointOpacity = .trkPointOpacity.Value
                        ApplicationSettings.GisGridOpacity = .trkGridOpacity.Value
                        ApplicationSettings.GisPointLabelShow = .chkPointLabelShow.Checked
                        mnuViewLabels.Checked = ApplicationSettings.GisPointLabelShow
                        tbLabels.Checked = ApplicationSettings.GisPointLabelShow
                        ' Only feature layers that already own a label layer are toggled, and each
                        ' one's visibility follows the new show flag. The Refresh redraws the map
                        ' before the remaining label settings are stored.
                        For Each oLayer As IMapLayer In GISMap.Layers
                            If TypeOf oLayer Is FeatureLayer Then
                                Dim oFeatureLayer As FeatureLayer = CType(oLayer, FeatureLayer)
                                If oFeatureLayer.LabelLayer IsNot Nothing Then
                                    oFeatureLayer.ShowLabels = ApplicationSettings.GisPointLabelShow
                                    oFeatureLayer.LabelLayer.IsVisible = oFeatureLayer.ShowLabels
                                End If
                                oFeatureLayer = Nothing
                            End If
                        Next
                        GISMap.Refresh()

                        ApplicationSettings.GisPointLabelAngle = .udPointLabelAngle.Value
                        ApplicationSettings.GisPointLabelBackground = .chkPointLabelBackground.Checked
                        ApplicationSettings.GisPointLabelBorder = .chkPointLabelBorder.Checked
                        ApplicationSettings.GisPointLabelCollisions = .chkPointLabelCollisions.Checked
                        ApplicationSettings.GisPointLabelColor = CType([Enum].Parse(GetType(WRDB.Data.clsApplicationSettings.enumGISPointColor), .cboPointLabelColor.Text), WRDB.Data.clsApplicationSettings.enumGISPointColor)
                        ApplicationSettings.GisPointLabelDigits = .udPointLabelDecimals.Value
                        ' The label field is stored only if the chosen name is a column of the
                        ' stations layer's table; otherwise the previous field is kept. This check
                        ' needs WRDBStationsLayer to exist.
                        If WRDBStationsLayer.DataSet.DataTable.Columns.Contains(.cboPointLabelField.Text) Then
                            ApplicationSettings.GisPointLabelField = CType([Enum].Parse(GetType(WRDB.Data.clsApplicationSettings.enumGISPointLabelField), .cboPointLabelField.Text), WRDB.Data.clsApplicationSettings.enumGISPointLabelField)
                        End If
                        ApplicationSettings.GisPointLabelHalo = .chkPointLabelHalo.Checked
                        ApplicationSettings.GisPointLabelOpacity = .trkPointLabelOpacity.Value
                        ApplicationSettings.GisPointLabelOrientation = CType([Enum].Parse(GetType(ContentAlignment), .cboPointLabelOrientation.Text), ContentAlignment)
                        ApplicationSettings.GisPointLabelSize = .udPointLabelSize.Value
                        ApplicationSettings.GisPointLabelStyle = CType([Enum].Parse(GetType(FontStyle), .cboPointLabelStyle.Text), System.Drawing.FontStyle)
                        ApplicationSettings.GisPointLabelXOffset = .udXOffset.Value
                        ApplicationSettings.GisPointLabelYOffset = .udYOffset.Value

                        ApplicationSettings.GisPointLabelShow = .chkPointLabelShow.Checked

                        ApplicationSettings.GisComputeContours = .chkComputeContours.Checked
                        ApplicationSettings.GisContourInterval = Val(.txtContourInterval.Text)
                        ApplicationSettings.GisContourSmoothing = .chkContourSmoothing.Checked
                        ApplicationSettings.GisContourColor = CType([Enum].Parse(GetType(WRDB.Data.clsApplicationSettings.enumGISContourColor), .cboContourColor.Text), WRDB.Data.clsApplicationSettings.enumGISContourColor)
                        ApplicationSettings.GisContourWidth = Val(.udContourWidth.Value)
                        ApplicationSettings.GisContourOpacity = .trkContourOpacity.Value
                        ApplicationSettings.GisContourLabelBackground = .chkContourBackground.Checked
                        ApplicationSettings.GisContourLabelBorder = .chkContourBorder.Checked
                        ApplicationSettings.GisContourLabelCollisions = .chkContourLabelCollisions.Checked
                        ApplicationSettings.GisContourLabelColor = CType([Enum].Parse(GetType(WRDB.Data.clsApplicationSettings.enumGISContourColor), .cboContourLabelColor.Text), WRDB.Data.clsApplicationSettings.enumGISContourColor)
                        ApplicationSettings.GisContourLabelDigits = Val(.udContourDecimals.Text)
                        ApplicationSettings.GisContourLabelHalo = .chkContourHalo.Checked
                        ApplicationSettings.GisContourLabelOpacity = .trkContourLabelOpacity.Value
                        ' Label size has a floor of 4. Typing 2, or leaving the box empty (Val
                        ' gives 0), stores 4, while 10 stays 10.
                        ApplicationSettings.GisContourLabelSize = Math.Max(Val(.udContourLabelSize.Text), 4)
                        ApplicationSettings.GisContourLabelStyle = CType([Enum].Parse(GetType(FontStyle), .cboContourLabelStyle.Text), System.Drawing.FontStyle)


                        ' Saving happens only after every setting above has been assigned.
                        ApplicationSettings.SaveSettings()

                    End If

                    Me.AnimationInfo.Colors(0) = Color.FromName(.cboColor0.Text)
                    Me.AnimationInfo.Colors(1) = Color.FromName(.cboColor1.Text)
                    Me.AnimationInfo.Colors(2) = Color.FromName(.cboColor2.Text)
                    Me.AnimationInfo.Colors(3) = Color.FromName(.cboColor3.Text)
                    Me.AnimationInfo.Colors(4) = Color.FromName(.cboColor4.Text)
                    Me.AnimationInfo.InvertColor = .chkInvert.Checked
                    ' An unchecked box stores NaN, meaning no limit. A checked box stores Val of
                    ' the text, so "12abc" gives 12 and empty text gives 0.
                    Me.AnimationInfo.MinThresholdValue = IIf(Not .chkThresholdMin.Checked, Double.NaN, Val(.txtThresholdMin.Text))
                    Me.AnimationInfo.MaxThresholdValue = IIf(Not .chkThresholdMax.Checked, Double.NaN, Val(.txtThresholdMax.Text))
                    Me.AnimationInfo.NumCategories = .txtValueCategories.Value

                    Me.AnimationInfo.ScalingOption = .cboScalingOption.SelectedIndex
                    Me.AnimationInfo.OverrideScheme = .chkOverrideScheme.Checked
                    Me.AnimationInfo.LegendFontSize = .txtFontSize.Value

                    ' If a custom scheme is requested but none exists, the coloring-scheme command
                    ' runs instead of the rebuild. The stations refresh further down still runs
                    ' afterwards.
                    If .chkOverrideScheme.Checked = True AndAlso GISForm.AnimationInfo.CustomScheme.Count = 0 Then
                        'If the user selected to use a custom scheme, but no scheme exists, then let the 
                        'user decide what classification scheme to use (i.e. jenks, equal count)
                        Me.mnuLayerColoringScheme.PerformClick()
                    Else

                        ' The station summary is rebuilt first, so the animation reset and the
                        ' layer refreshes that follow work from the new settings.
                        Me.SummarizeStationData(prog, CType(boCancel, CancellationTokenSource).Token)

                        Await Me.ResetAnimationAsync()
                        ' A data layer takes precedence. The grid path runs only when there is no
                        ' data layer but a grid layer exists.
                        If Me.AnimationInfo.DataLayer IsNot Nothing Then
                            Await Me.RefreshStationsAsync(prog, CType(boCancel, CancellationTokenSource).Token)
                            Me.RefreshPolygons()
                        ElseIf Me.WRDBGridLayer IsNot Nothing Then
                            ' The grid's category count is copied before the refresh so the grid
                            ' is classed with the dialog's value.
                            Me.WRDBGrid.NumCats = Me.AnimationInfo.NumCategories
                            ' A grid scheme is created only when the grid refresh reports success.
                            If Await Me.RefreshGridAsync(prog, CType(boCancel, CancellationTokenSource).Token) Then
                                Me.CreateGridScheme(prog, CType(boCancel, CancellationTokenSource).Token)
                            End If

                            If WRDB.Data.modSettings.ApplicationSettings.GisComputeContours Then
                                Await CreateContourLayer(True)
                            Else
                                ' The null-conditional chain passes Nothing as the file name when
                                ' there is no contour layer or feature set.
                                Me.RemoveLayer(Me.WRDBContourLayer?.FeatureSet?.Filename)
                            End If

                        End If

                        ' The trackbar and legend come last because they depend on the animation
                        ' and layers rebuilt above.
                        Await Me.ResetTrackbar()

                        Me.DrawLegend()

                    End If

                    ' Stations and labels are refreshed on both branches, including after the
                    ' coloring-scheme command, and the project is then flagged as modified.
                    Await RefreshStationsAsync(prog, CType(boCancel, CancellationTokenSource).Token)
                    RefreshLabels()

                    Me.IsModified = True

                End If
                ' Status is written whether the dialog was accepted or cancelled.
                Me.WriteStatus()

                .Dispose()
                ' After applying the changes, Retry jumps back to build and show a new dialog. The
                ' cancellation source stays open for that next pass.
                If boResult = Windows.Forms.DialogResult.Retry Then
                    GoTo here
                End If
            End With

        End Using

    End Sub

#End Region

End Class
