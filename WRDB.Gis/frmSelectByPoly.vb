''' <summary>
''' Dialog for choosing a polygon layer, which remembers the last layer name in the user's saved
''' settings under the form's name. Load restores that name and falls back to the first listed
''' layer, closing saves the current name, and the OK and Cancel buttons set the dialog result
''' before closing.
''' </summary>
Public Class frmSelectByPoly

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSelectByPoly_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' This runs on every close, so the layer name is saved even when the dialog is cancelled.
        SaveSetting("WRDB6", Name, "PolyLayer", cboPolygonLayer.Text)
    End Sub

    Private Sub frmSelectByPoly_Load(sender As Object, e As EventArgs) Handles Me.Load

        cboPolygonLayer.Text = GetSetting("WRDB6", Name, "PolyLayer", "")
        ' If the saved name matches no listed item, or none was saved, SelectedIndex stays -1. The
        ' list must already be filled for this fallback to pick the first layer.
        If cboPolygonLayer.SelectedIndex = -1 AndAlso cboPolygonLayer.Items.Count > 0 Then
            cboPolygonLayer.SelectedIndex = 0
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
