''' <summary>
''' Reports | SQL Reports | Create (and Save | Exports | Create, relabelled "Export"): a saved SQL report
''' or export is a named SQL query (starting from the last query run) kept as Name.rpt / Name.exp in the
''' user's Saved Reports / Saved Exports folder; the View (Export) button saves it and runs it as the
''' saved-report and saved-export menus do.
''' </summary>
Public Class frmSQLReport
    Inherits Form

    Private ReadOnly txtName As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly txtSQL As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Both, .AcceptsReturn = True}
    Friend WithEvents btnSave As New Button With {.Text = "&Save"}
    Friend WithEvents btnView As New Button With {.Text = "&View"}
    Friend WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Create SQL Report"
        ClientSize = New Size(520, 320)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pnl.Controls.AddRange({btnCancel, btnView, btnSave})
        Controls.Add(txtSQL)
        Controls.Add(New Label With {.Text = "SQL (a /* comment */ becomes the description; {Prompt} asks for a value when run):", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(txtName)
        Controls.Add(New Label With {.Text = "Name:", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(pnl)
        CancelButton = btnCancel
        txtSQL.Text = ApplicationSettings.GetKey(modSettings.enumKey.LastQuerySQL, "")
    End Sub

    Private ReadOnly Property IsExport As Boolean
        Get
            Return Text.Contains("Export")
        End Get
    End Property

    ''' <summary>Writes the report file; its path, or "" when the name or SQL is missing.</summary>
    Private Function SaveReport() As String
        If txtName.Text.Trim = "" OrElse txtSQL.Text.Trim = "" Then
            WarningMsg("Enter a name and the SQL of the report.")
            Return ""
        End If
        Dim ReportFile As String = IO.Path.Combine(Project.PrivateDir(If(IsExport, clsAIAssistant.enumAIType.Export, clsAIAssistant.enumAIType.SQLReport)),
                                                   IO.Path.ChangeExtension(txtName.Text.Trim, If(IsExport, ".exp", ".rpt")))
        IO.File.WriteAllText(ReportFile, txtSQL.Text)
        Return ReportFile
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If SaveReport() <> "" Then DialogResult = DialogResult.OK
    End Sub

    Private Async Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Dim ReportFile As String = SaveReport()
        If ReportFile = "" Then Exit Sub
        If IsExport Then
            Await MainForm.ExportFileAsync(IO.Path.GetFileNameWithoutExtension(ReportFile), MainForm.prog, False, False, "", txtSQL.Text)
        Else
            Await MainForm.ShowSavedReport(txtName.Text.Trim)
        End If
    End Sub

End Class
