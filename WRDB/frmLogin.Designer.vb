<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmLogin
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

    Friend WithEvents LogoPictureBox As PictureBox
    Friend WithEvents txtPassword As TextBox

    'Required by the Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmLogin))
        LogoPictureBox = New PictureBox()
        txtPassword = New TextBox()
        TableLayoutPanel2 = New TableLayoutPanel()
        lblPassword = New Label()
        btnCancel = New Button()
        btnOK = New Button()
        lblInfo = New Label()
        ToolTip = New ToolTip(components)
        CType(LogoPictureBox, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' LogoPictureBox
        ' 
        LogoPictureBox.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LogoPictureBox.Image = CType(resources.GetObject("LogoPictureBox.Image"), Image)
        LogoPictureBox.Location = New Point(9, 9)
        LogoPictureBox.Name = "LogoPictureBox"
        LogoPictureBox.Size = New Size(48, 48)
        LogoPictureBox.SizeMode = PictureBoxSizeMode.AutoSize
        LogoPictureBox.TabIndex = 0
        LogoPictureBox.TabStop = False
        ' 
        ' txtPassword
        ' 
        txtPassword.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel2.SetColumnSpan(txtPassword, 3)
        txtPassword.Location = New Point(63, 113)
        txtPassword.Name = "txtPassword"
        txtPassword.PasswordChar = Chr(42)
        txtPassword.Size = New Size(357, 23)
        txtPassword.TabIndex = 2
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 4
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(txtPassword, 1, 2)
        TableLayoutPanel2.Controls.Add(LogoPictureBox, 0, 0)
        TableLayoutPanel2.Controls.Add(lblPassword, 1, 1)
        TableLayoutPanel2.Controls.Add(btnCancel, 3, 3)
        TableLayoutPanel2.Controls.Add(btnOK, 2, 3)
        TableLayoutPanel2.Controls.Add(lblInfo, 1, 0)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(0, 0)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.Padding = New Padding(6)
        TableLayoutPanel2.RowCount = 4
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(429, 164)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' lblPassword
        ' 
        lblPassword.AutoSize = True
        TableLayoutPanel2.SetColumnSpan(lblPassword, 3)
        lblPassword.Location = New Point(63, 89)
        lblPassword.Margin = New Padding(3, 6, 3, 6)
        lblPassword.Name = "lblPassword"
        lblPassword.Size = New Size(118, 15)
        lblPassword.TabIndex = 1
        lblPassword.Text = "Supervisor &Password:"
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(367, 142)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(53, 25)
        btnCancel.TabIndex = 4
        btnCancel.Text = "Cancel"
        ' 
        ' btnOK
        ' 
        btnOK.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        btnOK.AutoSize = True
        btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOK.DialogResult = DialogResult.OK
        btnOK.Location = New Point(304, 142)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(57, 25)
        btnOK.TabIndex = 3
        btnOK.Text = "    OK    "
        ' 
        ' lblInfo
        ' 
        lblInfo.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lblInfo.AutoSize = True
        lblInfo.BackColor = SystemColors.Info
        lblInfo.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel2.SetColumnSpan(lblInfo, 3)
        lblInfo.Location = New Point(63, 6)
        lblInfo.MaximumSize = New Size(400, 999)
        lblInfo.Name = "lblInfo"
        lblInfo.Size = New Size(357, 77)
        lblInfo.TabIndex = 0
        lblInfo.Text = resources.GetString("lblInfo.Text")
        lblInfo.TextAlign = ContentAlignment.MiddleLeft
        ToolTip.SetToolTip(lblInfo, resources.GetString("lblInfo.ToolTip"))
        ' 
        ' frmLogin
        ' 
        AcceptButton = btnOK
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = btnCancel
        ClientSize = New Size(429, 164)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmLogin"
        ShowIcon = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Project Supervisor Login"
        CType(LogoPictureBox, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblPassword As Label
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblInfo As Label
    Friend WithEvents ToolTip As ToolTip
End Class
