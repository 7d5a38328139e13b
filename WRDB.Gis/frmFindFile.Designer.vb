<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFindFile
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
        components = New System.ComponentModel.Container()
        lblPrompt = New Label()
        optOrig = New RadioButton()
        optRel = New RadioButton()
        optLocal = New RadioButton()
        txtOrig = New TextBox()
        txtRel = New TextBox()
        txtLocal = New TextBox()
        chkDontDisplay = New CheckBox()
        btnOK = New Button()
        btnCancel = New Button()
        ToolTip1 = New ToolTip(components)
        SuspendLayout()
        ' 
        ' lblPrompt
        ' 
        lblPrompt.AutoSize = True
        lblPrompt.Location = New Point(12, 9)
        lblPrompt.Name = "lblPrompt"
        lblPrompt.Text = "The file was found in more than one place. Select the copy to use:"
        ' 
        ' optOrig, optRel, optLocal
        ' 
        optOrig.AutoSize = True
        optOrig.Location = New Point(12, 36)
        optOrig.Name = "optOrig"
        optOrig.Text = "Original path"
        optRel.AutoSize = True
        optRel.Location = New Point(12, 66)
        optRel.Name = "optRel"
        optRel.Text = "Relative path"
        optLocal.AutoSize = True
        optLocal.Location = New Point(12, 96)
        optLocal.Name = "optLocal"
        optLocal.Text = "Local folder"
        ' 
        ' txtOrig, txtRel, txtLocal
        ' 
        txtOrig.Location = New Point(120, 34)
        txtOrig.Name = "txtOrig"
        txtOrig.ReadOnly = True
        txtOrig.Size = New Size(360, 23)
        txtRel.Location = New Point(120, 64)
        txtRel.Name = "txtRel"
        txtRel.ReadOnly = True
        txtRel.Size = New Size(360, 23)
        txtLocal.Location = New Point(120, 94)
        txtLocal.Name = "txtLocal"
        txtLocal.ReadOnly = True
        txtLocal.Size = New Size(360, 23)
        ' 
        ' chkDontDisplay
        ' 
        chkDontDisplay.AutoSize = True
        chkDontDisplay.Location = New Point(12, 130)
        chkDontDisplay.Name = "chkDontDisplay"
        chkDontDisplay.Text = "Use this choice for the remaining files"
        ' 
        ' btnOK, btnCancel
        ' 
        btnOK.Location = New Point(324, 160)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(75, 26)
        btnOK.Text = "OK"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(405, 160)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(75, 26)
        btnCancel.Text = "Cancel"
        ' 
        ' frmFindFile
        ' 
        AcceptButton = btnOK
        CancelButton = btnCancel
        ClientSize = New Size(494, 198)
        Controls.AddRange(New Control() {lblPrompt, optOrig, optRel, optLocal, txtOrig, txtRel, txtLocal, chkDontDisplay, btnOK, btnCancel})
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmFindFile"
        StartPosition = FormStartPosition.CenterParent
        Text = "Find File"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblPrompt As Label
    Friend WithEvents optOrig As RadioButton
    Friend WithEvents optRel As RadioButton
    Friend WithEvents optLocal As RadioButton
    Friend WithEvents txtOrig As TextBox
    Friend WithEvents txtRel As TextBox
    Friend WithEvents txtLocal As TextBox
    Friend WithEvents chkDontDisplay As CheckBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents ToolTip1 As ToolTip
End Class
