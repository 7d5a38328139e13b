''' <summary>
''' Database Explorer | Copy From: picks a project and the tables to copy from it into the current
''' project, with a rename rule (Replace text / With text; a blank Replace makes With a prefix).
''' </summary>
Public Class frmCopyTables
    Inherits Form

    Friend WithEvents cboProject As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    ''' <summary>
    ''' Several tables can be picked at once, and the list sorts itself alphabetically as items are
    ''' added.
    ''' </summary>
    Friend ReadOnly lstTables As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False, .SelectionMode = SelectionMode.MultiExtended, .Sorted = True}
    Friend ReadOnly txtReplace As New TextBox With {.Dock = DockStyle.Top}
    Friend ReadOnly txtWith As New TextBox With {.Dock = DockStyle.Top, .Text = "Copy_of_"}

    Public Sub New()
        Text = "Copy Tables From Project"
        ClientSize = New Size(380, 420)
        StartPosition = FormStartPosition.CenterParent
        Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pnl.Controls.AddRange({btnCancel, btnOK})
        ' Docking lays out the last-added control first, so controls go in reverse screen order:
        ' the button panel takes the bottom, the Project label takes the top, and the table list,
        ' added first, fills what is left.
        Controls.Add(lstTables)
        Controls.Add(New Label With {.Text = "&Tables to copy:", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(txtWith)
        Controls.Add(New Label With {.Text = "&With:", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(txtReplace)
        Controls.Add(New Label With {.Text = "&Replace (in table names):", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(cboProject)
        Controls.Add(New Label With {.Text = "&Project:", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(pnl)
        AcceptButton = btnOK : CancelButton = btnCancel
        cboProject.Items.AddRange(clsConnections.GetProjectList.Keys.ToArray)
        ' Selecting the current project fires SelectedIndexChanged, which fills the table list; if
        ' its name is not among the items, nothing is selected and the list stays empty.
        If Project IsNot Nothing Then cboProject.SelectedItem = Project.Name
    End Sub

    Private Sub cboProject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProject.SelectedIndexChanged
        lstTables.Items.Clear()
        Try
            ' The open project is reused when its name is picked; any other name builds a new
            ' clsProject just to list its tables.
            Dim prj As clsProject = If(Project IsNot Nothing AndAlso cboProject.Text = Project.Name, Project, New clsProject(cboProject.Text))
            lstTables.Items.AddRange(prj.DB.GetTableList.ToArray)
        Catch ex As Exception
            ' On failure the list stays empty, since it was cleared before the Try.
            WarningMsg($"Unable to list the tables of Project {cboProject.Text}.", "", ex)
        End Try
    End Sub

End Class
