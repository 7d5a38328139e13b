<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmProject
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        lvwProjects = New ListView()
        colName = New ColumnHeader()
        colDescription = New ColumnHeader()
        lblWorkspace = New Label()
        lnkSharedProject = New LinkLabel()
        pnlButtons = New FlowLayoutPanel()
        btnOpen = New Button()
        btnCreate = New Button()
        btnEdit = New Button()
        btnRename = New Button()
        btnDelete = New Button()
        btnWorkspace = New Button()
        btnCancel = New Button()
        pnlButtons.SuspendLayout()
        SuspendLayout()
        ' 
        ' lblWorkspace
        ' 
        lblWorkspace.AutoEllipsis = True
        lblWorkspace.Dock = DockStyle.Top
        lblWorkspace.Name = "lblWorkspace"
        lblWorkspace.Padding = New Padding(3)
        lblWorkspace.Size = New Size(560, 22)
        lblWorkspace.TabIndex = 0
        ' 
        ' lvwProjects
        ' 
        lvwProjects.Columns.AddRange(New ColumnHeader() {colName, colDescription})
        lvwProjects.Dock = DockStyle.Fill
        lvwProjects.FullRowSelect = True
        lvwProjects.HideSelection = False
        lvwProjects.MultiSelect = False
        lvwProjects.Name = "lvwProjects"
        lvwProjects.TabIndex = 1
        lvwProjects.View = View.Details
        colName.Text = "Project"
        colName.Width = 180
        colDescription.Text = "Description"
        colDescription.Width = 340
        ' 
        ' lnkSharedProject
        ' 
        lnkSharedProject.Dock = DockStyle.Bottom
        lnkSharedProject.Name = "lnkSharedProject"
        lnkSharedProject.Padding = New Padding(3)
        lnkSharedProject.Size = New Size(560, 22)
        lnkSharedProject.TabIndex = 2
        lnkSharedProject.TabStop = True
        ' 
        ' pnlButtons
        ' 
        pnlButtons.AutoSize = True
        pnlButtons.Controls.AddRange(New Control() {btnOpen, btnCreate, btnEdit, btnRename, btnDelete, btnWorkspace, btnCancel})
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.Name = "pnlButtons"
        pnlButtons.TabIndex = 3
        btnOpen.AutoSize = True
        btnOpen.Name = "btnOpen"
        btnOpen.Text = "&Open"
        btnCreate.AutoSize = True
        btnCreate.Name = "btnCreate"
        btnCreate.Text = "&New..."
        btnEdit.AutoSize = True
        btnEdit.Name = "btnEdit"
        btnEdit.Text = "&Edit..."
        btnRename.AutoSize = True
        btnRename.Name = "btnRename"
        btnRename.Text = "&Rename..."
        btnDelete.AutoSize = True
        btnDelete.Name = "btnDelete"
        btnDelete.Text = "&Delete"
        btnWorkspace.AutoSize = True
        btnWorkspace.Name = "btnWorkspace"
        btnWorkspace.Text = "&Workspace..."
        btnCancel.AutoSize = True
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Name = "btnCancel"
        btnCancel.Text = "Cancel"
        ' 
        ' frmProject
        ' 
        AcceptButton = btnOpen
        CancelButton = btnCancel
        ClientSize = New Size(560, 320)
        Controls.Add(lvwProjects)
        Controls.Add(lblWorkspace)
        Controls.Add(lnkSharedProject)
        Controls.Add(pnlButtons)
        MinimizeBox = False
        Name = "frmProject"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Open Project"
        pnlButtons.ResumeLayout(False)
        pnlButtons.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lvwProjects As ListView
    Friend WithEvents colName As ColumnHeader
    Friend WithEvents colDescription As ColumnHeader
    Friend WithEvents lblWorkspace As Label
    Friend WithEvents lnkSharedProject As LinkLabel
    Friend WithEvents pnlButtons As FlowLayoutPanel
    Friend WithEvents btnOpen As Button
    Friend WithEvents btnCreate As Button
    Friend WithEvents btnEdit As Button
    Friend WithEvents btnRename As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnWorkspace As Button
    Friend WithEvents btnCancel As Button
End Class
