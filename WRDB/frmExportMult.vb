' Dialog that gathers options for a multi-file export (file format, date format, a reference date
' used only for Julian formats, and destination folder) and hands them back through DialogResult.
' Choices are restored from stored settings on load and saved again on every close, so they carry
' over between sessions.
Imports Ookii.Dialogs.WinForms
Imports WRDB.Data

Public Class frmExportMult

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim dlg As New VistaFolderBrowserDialog

        dlg.SelectedPath = txtDestFolder.Text

        ' The folder picker opens at the current text, and only an OK choice replaces it.
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtDestFolder.Text = dlg.SelectedPath

            dlg.Dispose()
        Else
            dlg.Dispose()
            Exit Sub
        End If
        dlg = Nothing
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cboDateFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDateFormat.SelectedIndexChanged
        ' The reference date matters only when the chosen date format's text contains "Julian".
        dtRefDate.Enabled = cboDateFormat.Text.Contains("Julian")
    End Sub

    Private Sub frmExportMult_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' These settings are saved whether the dialog closed by OK or Cancel.
        SaveSetting("WRDB6", Me.Name, "FileFormat", cboFileFormat.Text)
        SaveSetting("WRDB6", Me.Name, "DateFormat", cboDateFormat.Text)
        SaveSetting("WRDB6", Me.Name, "RefDate", dtRefDate.Value)
        SaveSetting("WRDB6", Me.Name, "DestFolder", txtDestFolder.Text)
    End Sub

    Private Sub frmExportMult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If any restore fails, the error is ignored and the controls after it keep their designer
        ' values.
        Try
            cboFileFormat.Text = GetSetting("WRDB6", Me.Name, "FileFormat", cboFileFormat.Items(0))
            cboDateFormat.Text = GetSetting("WRDB6", Me.Name, "DateFormat", cboDateFormat.Items(0))
            dtRefDate.Value = GetSetting("WRDB6", Me.Name, "RefDate", "1/1/1900")
            txtDestFolder.Text = GetSetting("WRDB6", Me.Name, "DestFolder", WRDBPath)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtDestFolder_TextChanged(sender As Object, e As EventArgs) Handles txtDestFolder.TextChanged
        ToolTip1.SetToolTip(txtDestFolder, txtDestFolder.Text)
    End Sub
End Class
