<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmConfirmSelection
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        lblInfo = New Label()
        btnSelectAll = New Button()
        btnSelectPrev = New Button()
        btnSelectAdv = New Button()
        btnCancel = New Button()
        SuspendLayout()
        '
        'lblInfo
        '
        lblInfo.Location = New Point(12, 9)
        lblInfo.Size = New Size(400, 60)
        lblInfo.Name = "lblInfo"
        '
        'btnSelectAll
        '
        btnSelectAll.DialogResult = DialogResult.OK
        btnSelectAll.Location = New Point(12, 78)
        btnSelectAll.Size = New Size(400, 26)
        btnSelectAll.Name = "btnSelectAll"
        btnSelectAll.Text = "Use &all data in the active table"
        '
        'btnSelectPrev
        '
        btnSelectPrev.DialogResult = DialogResult.Retry
        btnSelectPrev.Location = New Point(12, 108)
        btnSelectPrev.Size = New Size(400, 26)
        btnSelectPrev.Name = "btnSelectPrev"
        btnSelectPrev.Text = "Use the &previously selected data"
        '
        'btnSelectAdv
        '
        btnSelectAdv.DialogResult = DialogResult.Yes
        btnSelectAdv.Location = New Point(12, 138)
        btnSelectAdv.Size = New Size(400, 26)
        btnSelectAdv.Name = "btnSelectAdv"
        btnSelectAdv.Text = "&Reselect data using the Advanced Query form"
        '
        'btnCancel
        '
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(12, 168)
        btnCancel.Size = New Size(400, 26)
        btnCancel.Name = "btnCancel"
        btnCancel.Text = "Cancel"
        '
        'frmConfirmSelection
        '
        AcceptButton = btnSelectPrev
        CancelButton = btnCancel
        ClientSize = New Size(424, 206)
        Controls.AddRange(New Control() {lblInfo, btnSelectAll, btnSelectPrev, btnSelectAdv, btnCancel})
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmConfirmSelection"
        ShowInTaskbar = False
        Text = "Confirm Selection"
        ResumeLayout(False)
    End Sub

    Friend WithEvents lblInfo As Label
    Friend WithEvents btnSelectAll As Button
    Friend WithEvents btnSelectPrev As Button
    Friend WithEvents btnSelectAdv As Button
    Friend WithEvents btnCancel As Button
End Class
