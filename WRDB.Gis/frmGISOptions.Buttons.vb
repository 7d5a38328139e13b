' Event handlers for a GIS options dialog. Apply, OK and Cancel each set a distinct DialogResult
' for the caller to act on. Reset writes default values into the point, label, color-scheme, grid
' and contour controls. Picking a standard scheme copies its stored palette into four color
' pickers, and changes to any picker repaint the preview. Closing the form saves its window
' position and the selected tab.
Imports System.Drawing.Text
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports WRDB.Common
Imports WRDB.Controls.Extensions
Imports WRDB.Data


Partial Public Class frmGISOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Palettes keyed by scheme. The lookup casts the scheme combo's SelectedIndex to this enum, so
    ''' the item order must match the enum values. Each array needs at least four colors, because
    ''' the selection handler reads elements 0 to 3.
    ''' </summary>
    Private ColorScheme As New Dictionary(Of frmGISOptions.enumStandardScheme, System.Drawing.Color())

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The order of these items fixes each option's index. Reset selects index 0, which is the
        ' full-range option.
        cboScalingOption.Items.Add("Use entire range of data for selected parameter")
        cboScalingOption.Items.Add("Use entire range of data; scale logarithmically")
        cboScalingOption.Items.Add("Use range of data for selected parameter statistic")
        cboScalingOption.Items.Add("Use range of data between minimum and maximum thresholds")

    End Sub
#End Region

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        ' Setting any DialogResult other than None ends a modal ShowDialog, so the caller gets
        ' Retry and can tell Apply apart from OK and Cancel.
        DialogResult = System.Windows.Forms.DialogResult.Retry
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Setting DialogResult alone ends a modal dialog; Close also shuts the form when it is
        ' shown modeless.
        Me.Close()

    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


    Private Sub btnReset_Click(sender As Object, e As System.EventArgs) _
     Handles btnReset.Click

        'định nghĩa giá trị mặc định của khung chung Options

        Me.cboPointColor.Text = clsApplicationSettings.enumGISPointColor.Black.ToString
        Me.cboPointSize.Text = clsApplicationSettings.enumGISPointSize.Medium.ToString
        Me.trkPointOpacity.Value = 100
        Me.chkPointLabelShow.Checked = False
        Me.cboPointLabelField.Text = clsApplicationSettings.enumGISPointLabelField.Station_ID.ToString
        Me.cboPointLabelColor.Text = clsApplicationSettings.enumGISPointColor.Black.ToString
        Me.udPointLabelSize.Value = 8
        Me.udPointLabelDecimals.Value = 2
        Me.udPointLabelAngle.Value = 0
        ' The orientation text is looked up from the alignment value instead of being typed in as
        ' a literal.
        Me.cboPointLabelOrientation.Text = WRDB.Controls.ComboBoxExtensions.ItemForString(Me.cboPointLabelOrientation, ContentAlignment.TopCenter)
        Me.udXOffset.Value = 10
        Me.udYOffset.Value = 8
        Me.cboPointLabelStyle.Text = FontStyle.Regular.ToString
        Me.trkPointLabelOpacity.Value = 100
        Me.chkPointLabelHalo.Checked = True
        Me.chkPointLabelBackground.Checked = False
        Me.chkPointLabelBorder.Checked = False
        Me.chkPointLabelCollisions.Checked = False

        'định nghĩa giá trị mặc định của khung Color Scheme
        Me.cboColor0.Text = System.Drawing.Color.LightGray.Name
        Me.cboColor1.Text = System.Drawing.Color.Green.Name
        Me.cboColor2.Text = System.Drawing.Color.Yellow.Name
        Me.cboColor3.Text = System.Drawing.Color.Red.Name
        Me.cboColor4.Text = System.Drawing.Color.White.Name
        Me.chkInvert.Checked = False

        'định nghĩa giá trị mặc định của khung Grid
        trkGridOpacity.Value = 100
        ' Unchecking runs the threshold handlers only if the value actually changes, and those
        ' handlers hide and clear the boxes. Clearing the text below also covers boxes that were
        ' already unchecked.
        Me.chkThresholdMin.Checked = False
        Me.chkThresholdMax.Checked = False
        Me.txtThresholdMin.Text = ""
        Me.txtThresholdMax.Text = ""
        Me.txtValueCategories.Value = 50
        Me.txtFontSize.Value = 8
        Me.cboScalingOption.SelectedIndex = 0
        Me.chkOverrideScheme.Checked = False



        'định nghĩa giá trị mặc định của khung Contour
        Me.chkComputeContours.Checked = False
        Me.txtContourInterval.Text = "2"
        Me.chkContourSmoothing.Checked = False
        Me.cboContourColor.Text = clsApplicationSettings.enumGISContourColor.Black.ToString
        Me.udContourWidth.Value = 1
        Me.trkContourOpacity.Value = 100
        Me.cboContourLabelColor.Text = clsApplicationSettings.enumGISContourColor.Black.ToString
        Me.udContourLabelSize.Value = 8
        Me.udContourDecimals.Value = 2
        Me.cboContourLabelStyle.Text = FontStyle.Italic.ToString
        Me.trkContourLabelOpacity.Value = 100
        Me.chkContourHalo.Checked = True
        Me.chkContourBorder.Checked = False
        Me.chkContourLabelCollisions.Checked = True
    End Sub

    Private Sub cboColorScheme_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles cboColorScheme.SelectedValueChanged

        'reset color list
        If cboColorScheme.SelectedIndex <> -1 Then
            ' SelectedIndex -1 is skipped above. Any other index becomes the enum key, so index 2
            ' looks up the key whose value is 2. A key with no entry throws KeyNotFoundException.
            Dim colors() As System.Drawing.Color = ColorScheme(CType(cboColorScheme.SelectedIndex, frmGISOptions.enumStandardScheme))

            For index = 1 To 4
                ' Choose is 1-based while the array is 0-based. When index is 1, cboColor1 gets
                ' colors(0); when it is 4, cboColor4 gets colors(3).
                CType(Choose(index, Me.cboColor1, Me.cboColor2, Me.cboColor3, Me.cboColor4), WRDB.Controls.ColorPickerCombo).Text = colors.GetValue(index - 1).name
            Next
            colors = Nothing
        End If
    End Sub

    Private Sub cbo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboColor0.SelectedIndexChanged, cboColor1.SelectedIndexChanged, cboColor2.SelectedIndexChanged, cboColor3.SelectedIndexChanged, cboColor4.SelectedIndexChanged

        ' ResetScheme runs before Refresh, so picColor is repainted only after it, whichever of
        ' the five pickers changed.
        Me.ResetScheme()
        Me.picColor.Refresh()
    End Sub

    Private Sub chkInvert_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkInvert.CheckedChanged
        ' When checked, Color 1 is labeled Max and Color 4 Min; when unchecked, the labels swap
        ' back. The & keeps the digit as the keyboard mnemonic.
        Me.lblColor1.Text = "Color &1 (" & IIf(Me.chkInvert.Checked = True, "Max", "Min") & " Value):"
        Me.lblColor4.Text = "Color &4 (" & IIf(Me.chkInvert.Checked = True, "Min", "Max") & " Value):"
    End Sub

    Private Sub chkOverrideScheme_CheckedChanged(sender As Object, e As EventArgs) Handles chkOverrideScheme.CheckedChanged
        ' Disabling tblGrid also disables every control inside it while the override is checked.
        Me.tblGrid.Enabled = Not Me.chkOverrideScheme.Checked
    End Sub

    Private Sub chkThresholdMax_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles chkThresholdMax.CheckedChanged

        ' Toggling throws away any typed value. Checking always restores 100 and unchecking
        ' empties the box.
        Me.txtThresholdMax.Visible = Me.chkThresholdMax.Checked
        If Not Me.chkThresholdMax.Checked Then
            Me.txtThresholdMax.Text = ""
        Else
            Me.txtThresholdMax.Text = "100"
        End If

    End Sub

    Private Sub chkThresholdMin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles chkThresholdMin.CheckedChanged

        ' Same pattern as the maximum: checking restores 0 and unchecking clears the box.
        Me.txtThresholdMin.Visible = Me.chkThresholdMin.Checked

        If Not Me.chkThresholdMin.Checked Then
            Me.txtThresholdMin.Text = ""
        Else
            Me.txtThresholdMin.Text = "0"
        End If

    End Sub

    Private Sub frmGISOptions_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'save window position 

        SaveWindowPos("WRDB6", Me)
        ' The selected tab index is written to the WRDB6 application settings under this form's
        ' Name, with the key DefaultTab.
        SaveSetting("WRDB6", Me.Name, "DefaultTab", TabControl1.SelectedIndex)

    End Sub
End Class
