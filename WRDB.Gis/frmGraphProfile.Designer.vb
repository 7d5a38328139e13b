<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGraphProfile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        lblConversion = New Label()
        txtConversion = New TextBox()
        lblOffset = New Label()
        txtOffset = New TextBox()
        lblNote = New Label()
        btnOK = New Button()
        btnCancel = New Button()
        SuspendLayout()
        ' 
        ' lblConversion, txtConversion
        ' 
        lblConversion.AutoSize = True
        lblConversion.Location = New Point(12, 15)
        lblConversion.Name = "lblConversion"
        lblConversion.Text = "Multiply map distances by:"
        txtConversion.Location = New Point(200, 12)
        txtConversion.Name = "txtConversion"
        txtConversion.Size = New Size(120, 23)
        ' 
        ' lblOffset, txtOffset
        ' 
        lblOffset.AutoSize = True
        lblOffset.Location = New Point(12, 45)
        lblOffset.Name = "lblOffset"
        lblOffset.Text = "Distance of the first station:"
        txtOffset.Location = New Point(200, 42)
        txtOffset.Name = "txtOffset"
        txtOffset.Size = New Size(120, 23)
        ' 
        ' lblNote
        ' 
        lblNote.AutoSize = True
        lblNote.Location = New Point(12, 75)
        lblNote.Name = "lblNote"
        lblNote.Text = ""
        ' 
        ' btnOK, btnCancel
        ' 
        btnOK.Location = New Point(164, 100)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(75, 26)
        btnOK.Text = "OK"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(245, 100)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(75, 26)
        btnCancel.Text = "Cancel"
        ' 
        ' frmGraphProfile
        ' 
        AcceptButton = btnOK
        CancelButton = btnCancel
        ClientSize = New Size(334, 138)
        Controls.AddRange(New Control() {lblConversion, txtConversion, lblOffset, txtOffset, lblNote, btnOK, btnCancel})
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmGraphProfile"
        StartPosition = FormStartPosition.CenterParent
        Text = "Profile Distances"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblConversion As Label
    Friend WithEvents txtConversion As TextBox
    Friend WithEvents lblOffset As Label
    Friend WithEvents txtOffset As TextBox
    Friend WithEvents lblNote As Label
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
End Class
