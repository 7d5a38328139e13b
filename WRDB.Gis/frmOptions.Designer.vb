<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOptions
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
        lblAnimation = New Label()
        txtAnimation = New TextBox()
        btnAnimation = New Button()
        lblLayer = New Label()
        txtLayer = New TextBox()
        btnLayer = New Button()
        lblCache = New Label()
        txtCache = New TextBox()
        btnCache = New Button()
        lblBackground = New Label()
        cboBackground = New ComboBox()
        btnOK = New Button()
        btnCancel = New Button()
        SuspendLayout()
        ' 
        ' lblAnimation, txtAnimation, btnAnimation
        ' 
        lblAnimation.AutoSize = True
        lblAnimation.Location = New Point(12, 15)
        lblAnimation.Name = "lblAnimation"
        lblAnimation.Text = "Map file loaded at start:"
        txtAnimation.Location = New Point(170, 12)
        txtAnimation.Name = "txtAnimation"
        txtAnimation.Size = New Size(300, 23)
        btnAnimation.Location = New Point(476, 11)
        btnAnimation.Name = "btnAnimation"
        btnAnimation.Size = New Size(30, 25)
        btnAnimation.Text = "..."
        ' 
        ' lblLayer, txtLayer, btnLayer
        ' 
        lblLayer.AutoSize = True
        lblLayer.Location = New Point(12, 45)
        lblLayer.Name = "lblLayer"
        lblLayer.Text = "Layer folder:"
        txtLayer.Location = New Point(170, 42)
        txtLayer.Name = "txtLayer"
        txtLayer.Size = New Size(300, 23)
        btnLayer.Location = New Point(476, 41)
        btnLayer.Name = "btnLayer"
        btnLayer.Size = New Size(30, 25)
        btnLayer.Text = "..."
        ' 
        ' lblCache, txtCache, btnCache
        ' 
        lblCache.AutoSize = True
        lblCache.Location = New Point(12, 75)
        lblCache.Name = "lblCache"
        lblCache.Text = "Cache folder:"
        txtCache.Location = New Point(170, 72)
        txtCache.Name = "txtCache"
        txtCache.Size = New Size(300, 23)
        btnCache.Location = New Point(476, 71)
        btnCache.Name = "btnCache"
        btnCache.Size = New Size(30, 25)
        btnCache.Text = "..."
        ' 
        ' lblBackground, cboBackground
        ' 
        lblBackground.AutoSize = True
        lblBackground.Location = New Point(12, 105)
        lblBackground.Name = "lblBackground"
        lblBackground.Text = "Background color:"
        cboBackground.Location = New Point(170, 102)
        cboBackground.Name = "cboBackground"
        cboBackground.Size = New Size(200, 23)
        ' 
        ' btnOK, btnCancel
        ' 
        btnOK.Location = New Point(350, 140)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(75, 26)
        btnOK.Text = "OK"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(431, 140)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(75, 26)
        btnCancel.Text = "Cancel"
        ' 
        ' frmOptions
        ' 
        AcceptButton = btnOK
        CancelButton = btnCancel
        ClientSize = New Size(520, 178)
        Controls.AddRange(New Control() {lblAnimation, txtAnimation, btnAnimation, lblLayer, txtLayer, btnLayer, lblCache, txtCache, btnCache, lblBackground, cboBackground, btnOK, btnCancel})
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmOptions"
        StartPosition = FormStartPosition.CenterParent
        Text = "Options"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblAnimation As Label
    Friend WithEvents txtAnimation As TextBox
    Friend WithEvents btnAnimation As Button
    Friend WithEvents lblLayer As Label
    Friend WithEvents txtLayer As TextBox
    Friend WithEvents btnLayer As Button
    Friend WithEvents lblCache As Label
    Friend WithEvents txtCache As TextBox
    Friend WithEvents btnCache As Button
    Friend WithEvents lblBackground As Label
    Friend WithEvents cboBackground As ComboBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
End Class
