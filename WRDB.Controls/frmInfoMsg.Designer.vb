<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmInfoMsg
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmInfoMsg))
        btnClose = New Button()
        chkHide = New CheckBox()
        PictureBox1 = New PictureBox()
        HelpProvider1 = New HelpProvider()
        tblInfoMsg = New TableLayoutPanel()
        txtInfo = New TextBox()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        tblInfoMsg.SuspendLayout()
        Me.SuspendLayout()
        ' 
        ' btnClose
        ' 
        btnClose.Anchor = AnchorStyles.None
        btnClose.AutoSize = True
        btnClose.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnClose.DialogResult = DialogResult.Cancel
        btnClose.Location = New Point(268, 125)
        btnClose.Name = "btnClose"
        btnClose.Size = New Size(79, 30)
        btnClose.TabIndex = 2
        btnClose.Text = "   Close   "
        btnClose.UseVisualStyleBackColor = True
        ' 
        ' chkHide
        ' 
        chkHide.Anchor = AnchorStyles.Left
        chkHide.AutoSize = True
        tblInfoMsg.SetColumnSpan(chkHide, 2)
        HelpProvider1.SetHelpString(chkHide, resources.GetString("chkHide.HelpString"))
        chkHide.Location = New Point(3, 128)
        chkHide.Name = "chkHide"
        HelpProvider1.SetShowHelp(chkHide, True)
        chkHide.Size = New Size(244, 24)
        chkHide.TabIndex = 1
        chkHide.Text = "&Hide this message from now on."
        chkHide.UseVisualStyleBackColor = True
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), Image)
        PictureBox1.Location = New Point(3, 3)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(32, 32)
        PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox1.TabIndex = 3
        PictureBox1.TabStop = False
        ' 
        ' tblInfoMsg
        ' 
        tblInfoMsg.AutoSize = True
        tblInfoMsg.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tblInfoMsg.ColumnCount = 3
        tblInfoMsg.ColumnStyles.Add(New ColumnStyle())
        tblInfoMsg.ColumnStyles.Add(New ColumnStyle())
        tblInfoMsg.ColumnStyles.Add(New ColumnStyle())
        tblInfoMsg.Controls.Add(btnClose, 2, 1)
        tblInfoMsg.Controls.Add(PictureBox1, 0, 0)
        tblInfoMsg.Controls.Add(chkHide, 0, 1)
        tblInfoMsg.Controls.Add(txtInfo, 1, 0)
        tblInfoMsg.Dock = DockStyle.Fill
        tblInfoMsg.Location = New Point(8, 8)
        tblInfoMsg.Name = "tblInfoMsg"
        tblInfoMsg.RowCount = 2
        tblInfoMsg.RowStyles.Add(New RowStyle())
        tblInfoMsg.RowStyles.Add(New RowStyle())
        tblInfoMsg.Size = New Size(365, 169)
        tblInfoMsg.TabIndex = 0
        ' 
        ' txtInfo
        ' 
        txtInfo.BackColor = SystemColors.ButtonFace
        txtInfo.BorderStyle = BorderStyle.None
        tblInfoMsg.SetColumnSpan(txtInfo, 2)
        txtInfo.Dock = DockStyle.Fill
        txtInfo.Location = New Point(44, 6)
        txtInfo.Margin = New Padding(6)
        txtInfo.Multiline = True
        txtInfo.Name = "txtInfo"
        txtInfo.Size = New Size(315, 100)
        txtInfo.TabIndex = 0
        txtInfo.TabStop = False
        txtInfo.Text = "This is a" & vbCrLf & "multiline" & vbCrLf & "test for" & vbCrLf & "autosizing" & vbCrLf & "with one very long string at the end that should be wrapped."
        ' 
        ' frmInfoMsg
        ' 
        AcceptButton = btnClose
        AutoScaleDimensions = New SizeF(120F, 120F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = btnClose
        ClientSize = New Size(381, 185)
        Controls.Add(tblInfoMsg)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point)
        HelpButton = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmInfoMsg"
        Padding = New Padding(8)
        ShowIcon = False
        SizeGripStyle = SizeGripStyle.Show
        StartPosition = FormStartPosition.CenterScreen
        Text = "frmInfoMsg"
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        tblInfoMsg.ResumeLayout(False)
        tblInfoMsg.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents btnClose As Button
    Friend WithEvents chkHide As CheckBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents tblInfoMsg As TableLayoutPanel
    Friend WithEvents txtInfo As TextBox
End Class
