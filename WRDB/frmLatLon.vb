''' <summary>
''' Converts a position to decimal latitude and longitude in two ways: from degrees, minutes and
''' seconds with hemisphere letters, or from a UTM easting and northing with spheroid, zone and
''' hemisphere through clsCoordinates. Both paths write into txtLat and txtLon. Load fills each
''' combo list before restoring its saved text from the "WRDB6" settings. Apply saves those choices
''' and returns OK, and the caller reads the result boxes.
''' </summary>
Public Class frmLatLon
    Private Sub btnApply_Click(sender As Object, e As EventArgs) _
        Handles btnApply.Click
        ' Settings are written only here, so Cancel leaves the stored choices as they were.
        SaveSetting("WRDB6", Name, tabMain.Name, tabMain.SelectedIndex)
        SaveSetting("WRDB6", Name, cboLat.Name, cboLat.Text)
        SaveSetting("WRDB6", Name, cboLon.Name, cboLon.Text)
        SaveSetting("WRDB6", Name, cboSpheroid.Name, cboSpheroid.Text)
        SaveSetting("WRDB6", Name, cboZone.Name, cboZone.Text)
        SaveSetting("WRDB6", Name, cboHemi.Name, cboHemi.Text)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) _
        Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub cboSpheroid_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles txtX.TextChanged, txtY.TextChanged, cboHemi.SelectedIndexChanged,
        cboZone.SelectedIndexChanged, cboSpheroid.SelectedIndexChanged
        ' Runs on every UTM input change; while X or Y is not numeric, the previous lat/lon stays
        ' shown.
        If IsNumeric(txtX.Text) And IsNumeric(txtY.Text) Then
            ' The spheroid is cast from SelectedIndex, so the list order from Ellipsoids() must
            ' match enumEllipsoid. Any hemisphere text other than "N" is treated as South.
            Dim oCoord As New clsCoordinates(CType(cboSpheroid.SelectedIndex, clsCoordinates.enumEllipsoid),
                                             CInt(cboZone.Text),
                                             CType(CInt(IIf(cboHemi.Text = "N", clsCoordinates.enumNorthSouth.North, clsCoordinates.enumNorthSouth.South)), clsCoordinates.enumNorthSouth))
            Dim oLatLon As PointF
            oLatLon = oCoord.UTMtoLatLon(Val(txtX.Text), Val(txtY.Text))
            ' The returned PointF holds latitude in Y and longitude in X.
            txtLat.Text = String.Format("{0:0.00000}", oLatLon.Y)
            txtLon.Text = String.Format("{0:0.00000}", oLatLon.X)
        End If
    End Sub

    Private Sub ComputeLatLon()
        ' Val gives 0 for blank boxes. For example, 33° 45' 30" with "S" gives (33 + 0.75 +
        ' 0.008333) × -1, shown as "-33.75833".
        txtLat.Text = String.Format("{0:0.00000}",
                                    (Val(txtLatD.Text) + Val(txtLatM.Text) / 60 + Val(txtLatS.Text) / 3600) *
                                    IIf(cboLat.Text = "S", -1, 1))
        txtLon.Text = String.Format("{0:0.00000}",
                                    (Val(txtLonD.Text) + Val(txtLonM.Text) / 60 + Val(txtLonS.Text) / 3600) *
                                    IIf(cboLon.Text = "W", -1, 1))
    End Sub

    Private Sub frmLatLon_Load(sender As Object, e As EventArgs) _
        Handles Me.Load
        Me.tabMain.SelectedIndex = CInt(GetSetting("WRDB6", Me.Name, tabMain.Name, 0))
        cboLat.Items.AddRange(New String() {"N", "S"})
        cboLat.Text = GetSetting("WRDB6", Me.Name, cboLat.Name, "N")
        cboLon.Items.AddRange(New String() {"W", "E"})
        cboLon.Text = GetSetting("WRDB6", Me.Name, cboLon.Name, "W")
        ' The default "Clarke 1866" applies only if that name is in the list returned by
        ' clsCoordinates.
        cboSpheroid.Items.AddRange(clsCoordinates.Ellipsoids().ToArray())
        cboSpheroid.Text = GetSetting("WRDB6", Me.Name, cboSpheroid.Name, "Clarke 1866")
        ' Zones 1 to 60 are added as integers, and the default zone is 17.
        For i As Integer = 1 To 60
            cboZone.Items.Add(i)
        Next
        cboZone.Text = GetSetting("WRDB6", Me.Name, cboZone.Name, "17")
        cboHemi.Items.AddRange(New String() {"N", "S"})
        cboHemi.Text = GetSetting("WRDB6", Me.Name, cboHemi.Name, "N")
        modHighDpiHelper.AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub frmLatLon_Shown(sender As Object, e As EventArgs) _
        Handles Me.Shown
        ' Focuses the first input of whichever tab was restored.
        If Me.tabMain.SelectedIndex = 0 Then
            txtLatD.Focus()
        Else
            txtX.Focus()
        End If
    End Sub

    Private Sub txtLatD_Validated(sender As Object, e As EventArgs) _
        Handles txtLatD.Validated
        ' CInt rounds rather than truncates, so "12.6" becomes 13; "95" is clamped to 90. The sign
        ' comes only from cboLat.
        txtLatD.Text = CStr(Math.Min(90, Math.Max(0, CInt(Val(txtLatD.Text)))))
        ComputeLatLon()
    End Sub
    Private Sub txtLatM_Validated(sender As Object, e As EventArgs) _
        Handles txtLatM.Validated, txtLonM.Validated
        Dim oBox As TextBox = DirectCast(sender, TextBox)
        oBox.Text = CStr(Math.Min(59, Math.Max(0, CInt(Val(oBox.Text)))))
        ComputeLatLon()
    End Sub
    Private Sub txtLatS_Validated(sender As Object, e As EventArgs) _
        Handles txtLatS.Validated, txtLonS.Validated
        Dim oBox As TextBox = DirectCast(sender, TextBox)
        ' Seconds keep their fraction but are capped at 59.999, unlike the whole-number minutes.
        oBox.Text = CStr(Math.Min(59.999, Math.Max(0, Val(oBox.Text))))
        ComputeLatLon()
    End Sub

    Private Sub txtLonD_Validated(sender As Object, e As EventArgs) _
        Handles txtLonD.Validated
        txtLonD.Text = CStr(Math.Min(180, Math.Max(0, CInt(Val(txtLonD.Text)))))
        ComputeLatLon()
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) _
        Handles txtLatD.Enter, txtLatM.Enter, txtLatS.Enter,
        txtLonD.Enter, txtLonM.Enter, txtLonS.Enter, txtX.Enter, txtY.Enter
        ' Selection is deferred until after focus handling finishes, so a mouse click that gave
        ' focus does not clear it.
        BeginInvoke(Sub() DirectCast(sender, TextBox).SelectAll())
    End Sub
End Class
