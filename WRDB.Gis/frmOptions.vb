''' <summary>
''' General map options: the map file loaded at start, the layer and cache folders and the map's
''' background colour (mnuToolsOptions_Click fills and reads the controls).
''' </summary>
Public Class frmOptions

    ''' <summary>
    ''' Rebuilding the list could lose the colour name the caller put in the box before showing the
    ''' form, so the text is saved first and restored after the items are reloaded.
    ''' </summary>
    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim current As String = cboBackground.Text
        cboBackground.Items.Clear()
        For Each c As KnownColor In [Enum].GetValues(GetType(KnownColor))
            ' System colours such as window or control text follow the Windows theme rather than
            ' holding a fixed value, so only the fixed named colours are offered as backgrounds.
            If Not Color.FromKnownColor(c).IsSystemColor Then cboBackground.Items.Add(c.ToString)
        Next
        cboBackground.Text = current
    End Sub

    Private Sub btnAnimation_Click(sender As Object, e As EventArgs) Handles btnAnimation.Click
        Using dlg As New OpenFileDialog With {.Filter = "GIS files (*.gis)|*.gis|All files|*.*", .FileName = txtAnimation.Text}
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtAnimation.Text = dlg.FileName
        End Using
    End Sub

    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnLayer.Click, btnCache.Click
        ' One handler serves both browse buttons. The sender picks which text box supplies the
        ' starting folder and receives the chosen path.
        Dim txt As TextBox = If(sender Is btnLayer, txtLayer, txtCache)
        Using dlg As New FolderBrowserDialog With {.SelectedPath = txt.Text}
            If dlg.ShowDialog(Me) = DialogResult.OK Then txt.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
