<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmArchive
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
        pnlOptions = New FlowLayoutPanel()
        lnkTable = New LinkLabel()
        lnkSelected = New LinkLabel()
        lnkValidated = New LinkLabel()
        lnkValidatedSelected = New LinkLabel()
        lnkProject = New LinkLabel()
        lnkDatabase = New LinkLabel()
        lnkScheduled = New LinkLabel()
        btnCancel = New Button()
        pnlOptions.SuspendLayout()
        SuspendLayout()
        ' 
        ' pnlOptions
        ' 
        pnlOptions.Controls.AddRange(New Control() {lnkTable, lnkSelected, lnkValidated, lnkValidatedSelected, lnkProject, lnkDatabase, lnkScheduled, btnCancel})
        pnlOptions.Dock = DockStyle.Fill
        pnlOptions.FlowDirection = FlowDirection.TopDown
        pnlOptions.Name = "pnlOptions"
        pnlOptions.Padding = New Padding(10)
        lnkTable.AutoSize = True
        lnkTable.Name = "lnkTable"
        lnkTable.Text = "Archive the active &table"
        lnkSelected.AutoSize = True
        lnkSelected.Name = "lnkSelected"
        lnkSelected.Text = "Archive the &selected records"
        lnkValidated.AutoSize = True
        lnkValidated.Name = "lnkValidated"
        lnkValidated.Text = "Archive the &validated records of the active table"
        lnkValidatedSelected.AutoSize = True
        lnkValidatedSelected.Name = "lnkValidatedSelected"
        lnkValidatedSelected.Text = "Archive the validated records of the selected records"
        lnkProject.AutoSize = True
        lnkProject.Name = "lnkProject"
        lnkProject.Text = "Archive the whole &project (all tables)"
        lnkDatabase.AutoSize = True
        lnkDatabase.Name = "lnkDatabase"
        lnkDatabase.Text = "Archive the &database file"
        lnkScheduled.AutoSize = True
        lnkScheduled.Name = "lnkScheduled"
        lnkScheduled.Text = "Set up a sc&heduled archive"
        btnCancel.AutoSize = True
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Name = "btnCancel"
        btnCancel.Text = "Cancel"
        ' 
        ' frmArchive
        ' 
        CancelButton = btnCancel
        ClientSize = New Size(360, 260)
        Controls.Add(pnlOptions)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmArchive"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Archive"
        pnlOptions.ResumeLayout(False)
        pnlOptions.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents pnlOptions As FlowLayoutPanel
    Friend WithEvents lnkTable As LinkLabel
    Friend WithEvents lnkSelected As LinkLabel
    Friend WithEvents lnkValidated As LinkLabel
    Friend WithEvents lnkValidatedSelected As LinkLabel
    Friend WithEvents lnkProject As LinkLabel
    Friend WithEvents lnkDatabase As LinkLabel
    Friend WithEvents lnkScheduled As LinkLabel
    Friend WithEvents btnCancel As Button
End Class
