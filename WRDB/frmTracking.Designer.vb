<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTracking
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
        lblTableName = New Label()
        txtTableName = New TextBox()
        lblDescription = New Label()
        txtDescription = New TextBox()
        pnlButtons = New FlowLayoutPanel()
        btnOK = New Button()
        btnCancel = New Button()
        pnlButtons.SuspendLayout()
        SuspendLayout()
        ' 
        ' lblTableName
        ' 
        lblTableName.AutoSize = True
        lblTableName.Location = New Point(10, 12)
        lblTableName.Name = "lblTableName"
        lblTableName.Text = "&Table name:"
        ' 
        ' txtTableName
        ' 
        txtTableName.Location = New Point(100, 9)
        txtTableName.Name = "txtTableName"
        txtTableName.Size = New Size(250, 20)
        txtTableName.TabIndex = 0
        ' 
        ' lblDescription
        ' 
        lblDescription.AutoSize = True
        lblDescription.Location = New Point(10, 42)
        lblDescription.Name = "lblDescription"
        lblDescription.Text = "&Description:"
        ' 
        ' txtDescription
        ' 
        txtDescription.Location = New Point(100, 39)
        txtDescription.Name = "txtDescription"
        txtDescription.Size = New Size(250, 20)
        txtDescription.TabIndex = 1
        ' 
        ' pnlButtons
        ' 
        pnlButtons.AutoSize = True
        pnlButtons.Controls.AddRange(New Control() {btnOK, btnCancel})
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.FlowDirection = FlowDirection.RightToLeft
        pnlButtons.Name = "pnlButtons"
        pnlButtons.TabIndex = 2
        btnOK.AutoSize = True
        btnOK.Name = "btnOK"
        btnOK.Text = "OK"
        btnCancel.AutoSize = True
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Name = "btnCancel"
        btnCancel.Text = "Cancel"
        ' 
        ' frmTracking
        ' 
        AcceptButton = btnOK
        CancelButton = btnCancel
        ClientSize = New Size(364, 110)
        Controls.Add(lblTableName)
        Controls.Add(txtTableName)
        Controls.Add(lblDescription)
        Controls.Add(txtDescription)
        Controls.Add(pnlButtons)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmTracking"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Table"
        pnlButtons.ResumeLayout(False)
        pnlButtons.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblTableName As Label
    Friend WithEvents txtTableName As TextBox
    Friend WithEvents lblDescription As Label
    Friend WithEvents txtDescription As TextBox
    Friend WithEvents pnlButtons As FlowLayoutPanel
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
End Class
