' Lists the workspace's projects in lvwProjects and lets the user open, create, edit, rename or
' delete one, or mark one as the shared project. Each action ends in FillProjects, which rebuilds
' the list from clsConnections and restores a selection. EnableButtons then enables the
' selection-dependent buttons only while a row is selected. The dialog returns OK only from
' btnOpen with a row selected. When the currently open Project is renamed, edited or deleted, the
' form also updates that project and the main window.
Imports WRDB.Data
Imports WRDB.Data.modCommon

''' <summary>
''' Project manager: lists the projects of the workspace (WRDB.ini) and opens, creates, edits,
''' renames or deletes them. OK means the project selected in lvwProjects is to be opened.
''' </summary>
Public Class frmProject

    Private Sub frmProject_Load(sender As Object, e As EventArgs) Handles Me.Load
        FillProjects(If(Project?.Name, ""))
    End Sub

    ''' <summary>
    ''' Rows are sorted by project name, each showing the name plus its value as a subitem. The row
    ''' equal to SelectedName is selected.
    ''' </summary>
    Private Sub FillProjects(SelectedName As String)
        clsConnections.ResetProjectList()
        lblWorkspace.Text = $"{clsConnections.WorkspaceName}: {ApplicationSettings.WorkspacePath}"
        lvwProjects.BeginUpdate()
        lvwProjects.Items.Clear()
        For Each kv In clsConnections.GetProjectList.OrderBy(Function(p) p.Key)
            Dim item = lvwProjects.Items.Add(kv.Key)
            item.SubItems.Add(kv.Value)
            If kv.Key = SelectedName Then item.Selected = True
        Next
        lvwProjects.EndUpdate()
        ' If no row matched, for example after a delete passes "", the first row is selected. As a
        ' result, a non-empty list always has a selection.
        If lvwProjects.SelectedItems.Count = 0 AndAlso lvwProjects.Items.Count > 0 Then lvwProjects.Items(0).Selected = True
        lnkSharedProject.Text = $"Shared project (user messages): {If(clsConnections.SharedProjectName = "", "(None)", clsConnections.SharedProjectName)}; click to use the selected project"
        EnableButtons()
    End Sub

    Private Function SelectedName() As String
        ' An empty string stands for "no selection". Every handler below checks for it before
        ' acting on a project.
        Return If(lvwProjects.SelectedItems.Count = 0, "", lvwProjects.SelectedItems(0).Text)
    End Function

    Private Sub EnableButtons() Handles lvwProjects.SelectedIndexChanged
        Dim HasSelection As Boolean = SelectedName() <> ""
        btnOpen.Enabled = HasSelection
        btnEdit.Enabled = HasSelection
        btnRename.Enabled = HasSelection
        btnDelete.Enabled = HasSelection
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click, lvwProjects.DoubleClick
        If SelectedName() = "" Then Exit Sub
        DialogResult = DialogResult.OK
    End Sub

    Private Async Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        'the new project is opened as it is created
        If Await MainForm.FileNewProject() Then
            MainForm.AddMruProject()
            ' The result is Cancel rather than OK because OK means the caller should open the
            ' selected project, and the new one is already open.
            DialogResult = DialogResult.Cancel
        Else
            FillProjects(SelectedName)
        End If
    End Sub

    Private Async Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Dim ProjName As String = SelectedName()
        ' Preferences act on the current project, so a different selected project is made current
        ' first. If that fails, the edit stops.
        If Project Is Nothing OrElse Project.Name <> ProjName Then
            If Not SetProject(ProjName, False, False) Then Exit Sub
            MainForm.AddMruProject()
        End If
        Await MainForm.FilePrefs()
        FillProjects(ProjName)
    End Sub

    Private Sub btnRename_Click(sender As Object, e As EventArgs) Handles btnRename.Click
        Dim OldName As String = SelectedName()
        Dim NewName As String = InputBox("Enter the new name of the project:", "Rename Project", OldName).Trim
        ' A blank name, or the old name unchanged, means nothing to rename.
        If NewName = "" OrElse NewName = OldName Then Exit Sub
        If clsConnections.GetProjectList.ContainsKey(NewName) Then
            WarningMsg("This project name already exists; please enter a unique project name.", "", Nothing, False, "WRDB Warning")
            Exit Sub
        End If
        If Not clsConnections.RenameProject(OldName, NewName) Then Exit Sub
        ' If the open project was renamed, it is set again under its new name so Project.Name
        ' still matches a listed row.
        If Project IsNot Nothing AndAlso Project.Name = OldName Then SetProject(NewName, True, False)
        FillProjects(NewName)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim ProjName As String = SelectedName()
        If MessageBox.Show($"Are you sure you want to remove the project {ProjName} from this workspace? Its database is not deleted.", "Delete Project", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.OK Then Exit Sub
        ' If the open project is being removed, it is cleared first, and the title bar and menus
        ' are refreshed.
        If Project IsNot Nothing AndAlso Project.Name = ProjName Then
            SetProject("")
            MainForm.SetTitlebarText()
            MainForm.EnableMenus(True)
        End If
        clsConnections.DeleteProject(ProjName)
        ' The name is also dropped from the recent-projects menu.
        MainForm.mruMenuProj.RemoveFile(ProjName)
        FillProjects("")
    End Sub

    Private Sub btnWorkspace_Click(sender As Object, e As EventArgs) Handles btnWorkspace.Click
        MainForm.FileWorkspace()
        FillProjects(If(Project?.Name, ""))
    End Sub

    Private Sub lnkSharedProject_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSharedProject.LinkClicked
        If SelectedName() = "" Then Exit Sub
        clsConnections.SharedProjectName = SelectedName()
        ' The shared project name goes into the General section of the workspace ini file and is
        ' saved right away, so it persists.
        Dim ini As New clsIniFile(clsConnections.GetIniFileName(), True)
        ini.SetKeyText(modSettings.SectionName(modSettings.enumSection._General), modSettings.enumKey.SharedProjectName.ToString, clsConnections.SharedProjectName, "alwayscreate")
        ini.Save("")
        FillProjects(SelectedName)
    End Sub

End Class
