' Fills the GIS options form from the saved application settings when it opens. Each combo box is
' first filled with enum names, so that a setting's ToString text later picks the matching item.
' The standard colour schemes are stored in ColorScheme and listed in cboColorScheme in enum
' order, which lets ResetScheme use a scheme's enum value as the list index of the scheme that
' matches the current colour combos. picColor draws a preview from the five colour combos. Opacity
' track bars show their value as a tooltip, and the contour interval box will not give up focus
' until its text is numeric.
Imports System.ComponentModel
Imports WRDB.Data
Imports WRDB.Gis.frmGISOptions

Partial Public Class frmGISOptions
    Inherits System.Windows.Forms.Form

#Region "Local Variables"

#End Region

#Region "Controls"

#End Region

#Region "Form Level Variable Enumerations"

    ''' <summary>
    ''' The values line up with cboColorScheme indexes: None (-1) clears the selection, and
    ''' HighContrast through Yellow_Brown are 0 to 9 in the order they are added at load.
    ''' </summary>
    Friend Enum enumStandardScheme
        None = -1
        HighContrast
        Red
        Blue
        Green
        Orange
        Purple
        Gray
        Blue_Green
        Purple_Red
        Yellow_Brown
    End Enum

#End Region

#Region "Form Level Variables"

#End Region

#Region "Form Methods"

    Private Sub frmGISOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim prefs As clsApplicationSettings = ApplicationSettings

        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

        ' Leaves a scroll-bar-wide gap on the right so a vertical scroll bar does not cover the
        ' controls.
        tblSpatial.Padding = New Padding(0, 0, SystemInformation.VerticalScrollBarWidth, 0)

        tblContours.Padding = New Padding(0, 0, SystemInformation.VerticalScrollBarWidth, 0)

        ' Opens on the tab recorded under this form's name, or on the first tab if none is stored.
        TabControl1.SelectedIndex = GetSetting("WRDB6", Name, "DefaultTab", 0)

        ' These names must be in the lists before the settings are assigned further down, or the
        ' Text assignments would match no item.
        cboPointColor.Items.AddRange([Enum].GetNames(GetType(clsApplicationSettings.enumGISPointColor)))

        cboPointSize.Items.AddRange([Enum].GetNames(GetType(clsApplicationSettings.enumGISPointSize)))

        cboPointLabelField.Items.AddRange([Enum].GetNames(GetType(clsApplicationSettings.enumGISPointLabelField)))

        cboPointLabelColor.Items.AddRange([Enum].GetNames(GetType(clsApplicationSettings.enumGISPointColor)))

        cboPointLabelStyle.Items.AddRange([Enum].GetNames(GetType(FontStyle)))

        cboPointLabelOrientation.Items.AddRange([Enum].GetNames(GetType(ContentAlignment)))

        ' Each scheme holds four colours that ResetScheme compares with cboColor1 to cboColor4;
        ' cboColor0 is not part of a scheme.
        ColorScheme.Add(enumStandardScheme.HighContrast, {Color.Green, Color.Yellow, Color.Red, Color.White})
        ColorScheme.Add(enumStandardScheme.Red, {Color.Pink, Color.LightPink, Color.Red, Color.DarkRed})
        ColorScheme.Add(enumStandardScheme.Blue, {Color.LightBlue, Color.Blue, Color.MediumBlue, Color.DarkBlue})
        ColorScheme.Add(enumStandardScheme.Green, {Color.LightGreen, Color.MediumSeaGreen, Color.Green, Color.DarkGreen})
        ColorScheme.Add(enumStandardScheme.Orange, {Color.Bisque, Color.Orange, Color.DarkOrange, Color.Chocolate})
        ColorScheme.Add(enumStandardScheme.Purple, {Color.PowderBlue, Color.MediumPurple, Color.Purple, Color.Indigo})
        ColorScheme.Add(enumStandardScheme.Gray, {Color.WhiteSmoke, Color.LightGray, Color.DarkGray, Color.DimGray})
        ColorScheme.Add(enumStandardScheme.Blue_Green, {Color.LightBlue, Color.DarkCyan, Color.Green, Color.DarkGreen})
        ColorScheme.Add(enumStandardScheme.Purple_Red, {Color.Lavender, Color.MediumPurple, Color.Magenta, Color.Red})
        ColorScheme.Add(enumStandardScheme.Yellow_Brown, {Color.LightYellow, Color.SandyBrown, Color.Peru, Color.Brown})
        For Each Scheme As enumStandardScheme In ColorScheme.Keys
            ' A name like Blue_Green is shown with DashSeparator in place of the underscore.
            cboColorScheme.Items.Add(Scheme.ToString.Replace("_", DashSeparator))
        Next Scheme

        ' The text is converted to a number for the comparison, so the box is ticked only when the
        ' minimum is above Integer.MinValue; the maximum check below mirrors this with
        ' Integer.MaxValue.
        chkThresholdMin.Checked = txtThresholdMin.Text > Integer.MinValue

        chkThresholdMax.Checked = txtThresholdMax.Text < Integer.MaxValue

        cboContourColor.Items.AddRange([Enum].GetNames(GetType(clsApplicationSettings.enumGISContourColor)))

        cboContourLabelColor.Items.AddRange([Enum].GetNames(GetType(clsApplicationSettings.enumGISContourColor)))

        cboContourLabelStyle.Items.AddRange([Enum].GetNames(GetType(FontStyle)))

        'set point display
        cboPointColor.Text = prefs.GisPointColor.ToString
        cboPointSize.Text = prefs.GisPointSize.ToString
        chkPointLabelShow.Checked = prefs.GisPointLabelShow
        ' Keeps the GIS form's Labels menu item and toolbar button in step with the saved setting.
        GISForm.mnuViewLabels.Checked = prefs.GisPointLabelShow
        GISForm.tbLabels.Checked = prefs.GisPointLabelShow

        'set point label format
        cboPointLabelField.Text = prefs.GisPointLabelField.ToString
        cboPointLabelColor.Text = prefs.GisPointLabelColor.ToString
        cboPointLabelStyle.Text = prefs.GisPointLabelStyle.ToString
        trkPointOpacity.Value = prefs.GisPointOpacity
        trkGridOpacity.Value = prefs.GisGridOpacity
        ' Set directly because ValueChanged does not fire when the saved value equals the track
        ' bar's current value.
        ToolTip1.SetToolTip(trkPointOpacity, trkPointOpacity.Value & "%")
        ToolTip1.SetToolTip(trkGridOpacity, trkGridOpacity.Value & "%")

        'set point label settings
        cboPointLabelColor.Text = prefs.GisPointLabelColor.ToString
        ' Setting a NumericUpDown or TrackBar Value outside its Minimum to Maximum range throws,
        ' so saved settings must stay within the control limits.
        udPointLabelSize.Value = prefs.GisPointLabelSize
        udPointLabelDecimals.Value = prefs.GisPointLabelDigits
        udPointLabelAngle.Value = prefs.GisPointLabelAngle
        cboPointLabelOrientation.Text = prefs.GisPointLabelOrientation.ToString
        udXOffset.Value = prefs.GisPointLabelXOffset
        udYOffset.Value = prefs.GisPointLabelYOffset
        cboPointLabelStyle.Text = prefs.GisPointLabelStyle.ToString
        chkPointLabelHalo.Checked = prefs.GisPointLabelHalo
        chkPointLabelBorder.Checked = prefs.GisPointLabelBorder
        chkPointLabelBackground.Checked = prefs.GisPointLabelBackground
        chkPointLabelCollisions.Checked = prefs.GisPointLabelCollisions
        trkPointLabelOpacity.Value = prefs.GisPointLabelOpacity
        ToolTip1.SetToolTip(trkPointLabelOpacity, trkPointLabelOpacity.Value & "%")

        'set contour settings
        chkComputeContours.Checked = prefs.GisComputeContours
        txtContourInterval.Text = prefs.GisContourInterval
        chkContourSmoothing.Checked = prefs.GisContourSmoothing
        cboContourColor.Text = prefs.GisContourColor.ToString
        udContourWidth.Value = prefs.GisContourWidth
        cboContourLabelColor.Text = prefs.GisContourLabelColor.ToString
        udContourLabelSize.Value = prefs.GisContourLabelSize
        udContourDecimals.Value = prefs.GisContourLabelDigits
        cboContourLabelStyle.Text = prefs.GisContourLabelStyle.ToString
        chkContourHalo.Checked = prefs.GisContourLabelHalo
        chkContourBackground.Checked = prefs.GisContourLabelBackground
        chkContourBorder.Checked = prefs.GisContourLabelBorder
        chkContourLabelCollisions.Checked = prefs.GisContourLabelCollisions
        trkContourOpacity.Value = prefs.GisContourOpacity
        ToolTip1.SetToolTip(trkContourOpacity, trkContourOpacity.Value & "%")
        trkContourLabelOpacity.Value = prefs.GisContourLabelOpacity
        ToolTip1.SetToolTip(trkContourLabelOpacity, trkContourLabelOpacity.Value & "%")

        ' Selects the standard scheme that matches the current colour combos, or no scheme at all.
        ResetScheme()

        ' Forces picColor_Paint to run again with the loaded colours.
        picColor.Refresh()

    End Sub

    Private Sub picColor_Paint(sender As Object, e As PaintEventArgs) Handles picColor.Paint

        ' A bound of 4 gives five slots, one for each combo from cboColor0 to cboColor4.
        Dim colors(4) As Color

        colors(0) = System.Drawing.Color.FromName(cboColor0.Text)
        colors(1) = System.Drawing.Color.FromName(cboColor1.Text)
        colors(2) = System.Drawing.Color.FromName(cboColor2.Text)
        colors(3) = System.Drawing.Color.FromName(cboColor3.Text)
        colors(4) = System.Drawing.Color.FromName(cboColor4.Text)

        ' Rows as tall as cboColor0 are painted solid in colours(0).
        For i As Integer = 0 To cboColor0.Height - 1
            Dim col As Color = colors(0)
            Using p As New Pen(col, 1)
                e.Graphics.DrawLine(p, 0, i, picColor.Width - 1, i)
            End Using
        Next i

        For i As Integer = cboColor0.Height To picColor.Height - 1
            ' The fraction runs from 0 at the first gradient row toward 1 at the bottom. For
            ' example, if picColor is 120 high and cboColor0 is 20 high, row 70 gives (70-20)/100
            ' = 0.5.
            Dim col As Color = frmGIS.GradientColor(CSng(i - cboColor0.Height) / CSng(picColor.Height - cboColor0.Height), colors, False, Double.MinValue, Double.MaxValue)
            Using p As New Pen(col, 1)
                e.Graphics.DrawLine(p, 0, i, picColor.Width - 1, i)
            End Using
        Next i

    End Sub

    Private Sub ResetScheme()

        ' Cleared first so that if no scheme matches, nothing stays selected.
        cboColorScheme.SelectedIndex = -1

        For Each scheme As KeyValuePair(Of enumStandardScheme, Color()) In ColorScheme
            Dim same As Boolean = True
            For i As Integer = 1 To 4
                ' Choose returns the i-th combo, whose text is compared with the colour name at
                ' index i-1. For example, Color.LightBlue has the name "LightBlue".
                If CType(Choose(i, cboColor1, cboColor2, cboColor3, cboColor4), WRDB.Controls.ColorPickerCombo).Text <> scheme.Value(i - 1).Name Then
                    same = False
                    Exit For
                End If
            Next i
            If same Then
                ' The enum value is used as the list index, which only works because the schemes
                ' were added to cboColorScheme in enum order.
                cboColorScheme.SelectedIndex = scheme.Key
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' One handler serves all five opacity track bars and shows the new value, such as "75%".
    ''' </summary>
    Private Sub trkOpacity_ValueChanged(sender As Object, e As EventArgs) Handles trkPointOpacity.ValueChanged, trkPointLabelOpacity.ValueChanged, trkContourOpacity.ValueChanged, trkContourLabelOpacity.ValueChanged, trkGridOpacity.ValueChanged

        ToolTip1.SetToolTip(DirectCast(sender, TrackBar), CType(sender, TrackBar).Value & "%")

    End Sub

    Private Sub txtContourInterval_Validating(sender As Object, e As CancelEventArgs) Handles txtContourInterval.Validating

        ' ** Validate value entered in the current textbox.
        With DirectCast(sender, TextBox)
            ' Text such as "abc" is rejected while "2.5" passes. Setting Cancel keeps focus in the
            ' box with the text selected.
            If Not IsNumeric(.Text) Then
                Beep()
                .SelectAll()
                e.Cancel = True
            End If
        End With

    End Sub

#End Region

End Class
