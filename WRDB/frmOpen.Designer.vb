<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOpen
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
        lblProject = New Label()
        lstTables = New ListBox()
        txtTableName = New TextBox()
        pnlButtons = New FlowLayoutPanel()
        btnOK = New Button()
        btnCancel = New Button()
        btnJournal = New Button()
        pnlButtons.SuspendLayout()
        SuspendLayout()
        ' 
        ' lblProject
        ' 
        lblProject.AutoEllipsis = True
        lblProject.Dock = DockStyle.Top
        lblProject.Name = "lblProject"
        lblProject.Padding = New Padding(3)
        lblProject.Size = New Size(360, 22)
        lblProject.TabIndex = 0
        ' 
        ' lstTables
        ' 
        lstTables.Dock = DockStyle.Fill
        lstTables.IntegralHeight = False
        lstTables.Name = "lstTables"
        lstTables.Sorted = True
        lstTables.TabIndex = 1
        ' 
        ' txtTableName
        ' 
        txtTableName.Dock = DockStyle.Bottom
        txtTableName.Name = "txtTableName"
        txtTableName.TabIndex = 2
        ' 
        ' pnlButtons
        ' 
        pnlButtons.AutoSize = True
        pnlButtons.Controls.AddRange(New Control() {btnOK, btnCancel, btnJournal})
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.Name = "pnlButtons"
        pnlButtons.TabIndex = 3
        btnOK.AutoSize = True
        btnOK.Name = "btnOK"
        btnOK.Text = "    OK    "
        btnCancel.AutoSize = True
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Name = "btnCancel"
        btnCancel.Text = "Cancel"
        btnJournal.AutoSize = True
        btnJournal.Name = "btnJournal"
        btnJournal.Text = "&Journal..."
        btnJournal.Visible = False
        ' 
        ' frmOpen
        ' 
        AcceptButton = btnOK
        CancelButton = btnCancel
        ClientSize = New Size(360, 360)
        Controls.Add(lstTables)
        Controls.Add(lblProject)
        Controls.Add(txtTableName)
        Controls.Add(pnlButtons)
        MinimizeBox = False
        Name = "frmOpen"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Open Table"
        pnlButtons.ResumeLayout(False)
        pnlButtons.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblProject As Label
    Friend WithEvents lstTables As ListBox
    Friend WithEvents txtTableName As TextBox
    Friend WithEvents pnlButtons As FlowLayoutPanel
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnJournal As Button
End Class
