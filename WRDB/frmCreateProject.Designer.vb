<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateProject
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmCreateProject))
        TableLayoutPanel1 = New TableLayoutPanel()
        OK_Button = New Button()
        Cancel_Button = New Button()
        TableLayoutPanel2 = New TableLayoutPanel()
        Label1 = New Label()
        Label2 = New Label()
        txtProjectName = New TextBox()
        txtDescription = New TextBox()
        Label3 = New Label()
        btnHelp = New Button()
        ImageList1 = New ImageList(components)
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0)
        TableLayoutPanel1.Location = New Point(351, 253)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(122, 31)
        TableLayoutPanel1.TabIndex = 6
        ' 
        ' OK_Button
        ' 
        OK_Button.Anchor = AnchorStyles.None
        OK_Button.AutoSize = True
        OK_Button.AutoSizeMode = AutoSizeMode.GrowAndShrink
        OK_Button.Location = New Point(3, 3)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New Size(57, 25)
        OK_Button.TabIndex = 0
        OK_Button.Text = "    OK    "
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.Anchor = AnchorStyles.None
        Cancel_Button.AutoSize = True
        Cancel_Button.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Cancel_Button.DialogResult = DialogResult.Cancel
        Cancel_Button.Location = New Point(66, 3)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New Size(53, 25)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "Cancel"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.Controls.Add(Label1, 0, 1)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 1, 3)
        TableLayoutPanel2.Controls.Add(Label2, 0, 2)
        TableLayoutPanel2.Controls.Add(txtProjectName, 1, 1)
        TableLayoutPanel2.Controls.Add(txtDescription, 1, 2)
        TableLayoutPanel2.Controls.Add(Label3, 0, 0)
        TableLayoutPanel2.Controls.Add(btnHelp, 0, 3)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(8, 8)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 4
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(476, 291)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left
        Label1.AutoSize = True
        Label1.Location = New Point(3, 96)
        Label1.Name = "Label1"
        Label1.Size = New Size(82, 15)
        Label1.TabIndex = 1
        Label1.Text = "Project &Name:"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(3, 118)
        Label2.Name = "Label2"
        Label2.Padding = New Padding(0, 6, 0, 0)
        Label2.Size = New Size(70, 21)
        Label2.TabIndex = 3
        Label2.Text = "&Description:"
        ' 
        ' txtProjectName
        ' 
        txtProjectName.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtProjectName.Location = New Point(91, 92)
        txtProjectName.Name = "txtProjectName"
        txtProjectName.Size = New Size(382, 23)
        txtProjectName.TabIndex = 2
        ' 
        ' txtDescription
        ' 
        txtDescription.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        txtDescription.Location = New Point(91, 121)
        txtDescription.Multiline = True
        txtDescription.Name = "txtDescription"
        txtDescription.ScrollBars = ScrollBars.Vertical
        txtDescription.Size = New Size(382, 122)
        txtDescription.TabIndex = 4
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label3.AutoSize = True
        Label3.BackColor = SystemColors.Info
        Label3.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel2.SetColumnSpan(Label3, 2)
        Label3.Location = New Point(3, 0)
        Label3.Name = "Label3"
        Label3.Padding = New Padding(6)
        Label3.Size = New Size(470, 89)
        Label3.TabIndex = 0
        Label3.Text = resources.GetString("Label3.Text")
        Label3.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' btnHelp
        ' 
        btnHelp.Anchor = AnchorStyles.None
        btnHelp.AutoSize = True
        btnHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnHelp.BackColor = Color.Transparent
        btnHelp.ImageAlign = ContentAlignment.MiddleLeft
        btnHelp.ImageIndex = 2
        btnHelp.ImageList = ImageList1
        btnHelp.Location = New Point(11, 256)
        btnHelp.Name = "btnHelp"
        btnHelp.Size = New Size(66, 25)
        btnHelp.TabIndex = 5
        btnHelp.Text = "     &Help   "
        btnHelp.UseVisualStyleBackColor = True
        ' 
        ' ImageList1
        ' 
        ImageList1.ColorDepth = ColorDepth.Depth8Bit
        ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), ImageListStreamer)
        ImageList1.TransparentColor = Color.Fuchsia
        ImageList1.Images.SetKeyName(0, "Find.bmp")
        ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        ImageList1.Images.SetKeyName(2, "Help.png")
        ' 
        ' frmCreateProject
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = Cancel_Button
        ClientSize = New Size(492, 307)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmCreateProject"
        Padding = New Padding(8)
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "New Project"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtProjectName As TextBox
    Friend WithEvents txtDescription As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents btnHelp As Button
End Class
