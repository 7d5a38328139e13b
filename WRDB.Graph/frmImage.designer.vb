<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmImage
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmImage))
        TableLayoutPanel1 = New TableLayoutPanel()
        Label1 = New Label()
        chkResize = New CheckBox()
        chkAllGraphs = New CheckBox()
        cboFormat = New ComboBox()
        btnHelp = New Button()
        btnOK = New Button()
        btnCancel = New Button()
        Label3 = New Label()
        tblResize = New TableLayoutPanel()
        Label7 = New Label()
        Label4 = New Label()
        txtHeight = New TextBox()
        Label2 = New Label()
        txtWidth = New TextBox()
        Label5 = New Label()
        Label6 = New Label()
        txtResolution = New TextBox()
        cboLayout = New ComboBox()
        HelpProvider1 = New HelpProvider()
        TableLayoutPanel1.SuspendLayout()
        tblResize.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 4
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(Label1, 0, 0)
        TableLayoutPanel1.Controls.Add(chkResize, 0, 1)
        TableLayoutPanel1.Controls.Add(chkAllGraphs, 0, 3)
        TableLayoutPanel1.Controls.Add(cboFormat, 1, 4)
        TableLayoutPanel1.Controls.Add(btnHelp, 0, 5)
        TableLayoutPanel1.Controls.Add(btnOK, 2, 5)
        TableLayoutPanel1.Controls.Add(btnCancel, 3, 5)
        TableLayoutPanel1.Controls.Add(Label3, 0, 4)
        TableLayoutPanel1.Controls.Add(tblResize, 0, 2)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(8, 8)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 6
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.Size = New Size(512, 480)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label1.BackColor = SystemColors.Info
        Label1.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel1.SetColumnSpan(Label1, 4)
        Label1.Location = New Point(3, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(506, 198)
        Label1.TabIndex = 0
        Label1.Text = resources.GetString("Label1.Text")
        Label1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' chkResize
        ' 
        chkResize.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        chkResize.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(chkResize, 4)
        HelpProvider1.SetHelpString(chkResize, resources.GetString("chkResize.HelpString"))
        chkResize.Location = New Point(3, 201)
        chkResize.Name = "chkResize"
        HelpProvider1.SetShowHelp(chkResize, True)
        chkResize.Size = New Size(296, 19)
        chkResize.TabIndex = 1
        chkResize.Text = "&Resize image to create high-quality, scaled graphic."
        chkResize.UseVisualStyleBackColor = True
        ' 
        ' chkAllGraphs
        ' 
        chkAllGraphs.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        chkAllGraphs.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(chkAllGraphs, 4)
        HelpProvider1.SetHelpString(chkAllGraphs, "If checked, multiple images will be created, one for each tab. This is initially checked if ""Select All"" was checked prior to opening this form.")
        chkAllGraphs.Location = New Point(3, 398)
        chkAllGraphs.Name = "chkAllGraphs"
        HelpProvider1.SetShowHelp(chkAllGraphs, True)
        chkAllGraphs.Size = New Size(195, 19)
        chkAllGraphs.TabIndex = 3
        chkAllGraphs.Text = "Create image(s) using &all graphs"
        chkAllGraphs.UseVisualStyleBackColor = True
        ' 
        ' cboFormat
        ' 
        cboFormat.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.SetColumnSpan(cboFormat, 3)
        cboFormat.DropDownStyle = ComboBoxStyle.DropDownList
        cboFormat.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboFormat, resources.GetString("cboFormat.HelpString"))
        cboFormat.Location = New Point(114, 423)
        cboFormat.Name = "cboFormat"
        HelpProvider1.SetShowHelp(cboFormat, True)
        cboFormat.Size = New Size(395, 23)
        cboFormat.TabIndex = 5
        ' 
        ' btnHelp
        ' 
        btnHelp.Anchor = AnchorStyles.Left
        btnHelp.AutoSize = True
        btnHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnHelp.Image = My.Resources.Resources.Help
        btnHelp.Location = New Point(3, 452)
        btnHelp.Name = "btnHelp"
        btnHelp.Size = New Size(73, 25)
        btnHelp.TabIndex = 6
        btnHelp.Text = "  &Help   "
        btnHelp.TextImageRelation = TextImageRelation.ImageBeforeText
        btnHelp.UseVisualStyleBackColor = True
        ' 
        ' btnOK
        ' 
        btnOK.Anchor = AnchorStyles.None
        btnOK.AutoSize = True
        btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOK.Location = New Point(393, 452)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(57, 25)
        btnOK.TabIndex = 7
        btnOK.Text = "    OK    "
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.None
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(456, 452)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(53, 25)
        btnCancel.TabIndex = 8
        btnCancel.Text = "Cancel"
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Left
        Label3.AutoSize = True
        Label3.Location = New Point(3, 427)
        Label3.Name = "Label3"
        Label3.Size = New Size(105, 15)
        Label3.TabIndex = 4
        Label3.Text = "&Image destination:"
        ' 
        ' tblResize
        ' 
        tblResize.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tblResize.AutoSize = True
        tblResize.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tblResize.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        tblResize.ColumnCount = 2
        TableLayoutPanel1.SetColumnSpan(tblResize, 4)
        tblResize.ColumnStyles.Add(New ColumnStyle())
        tblResize.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        tblResize.Controls.Add(Label7, 0, 0)
        tblResize.Controls.Add(Label4, 0, 1)
        tblResize.Controls.Add(txtHeight, 1, 3)
        tblResize.Controls.Add(Label2, 0, 2)
        tblResize.Controls.Add(txtWidth, 1, 2)
        tblResize.Controls.Add(Label5, 0, 3)
        tblResize.Controls.Add(Label6, 0, 4)
        tblResize.Controls.Add(txtResolution, 1, 1)
        tblResize.Controls.Add(cboLayout, 1, 4)
        tblResize.Location = New Point(3, 226)
        tblResize.Name = "tblResize"
        tblResize.Padding = New Padding(8)
        tblResize.RowCount = 6
        tblResize.RowStyles.Add(New RowStyle())
        tblResize.RowStyles.Add(New RowStyle())
        tblResize.RowStyles.Add(New RowStyle())
        tblResize.RowStyles.Add(New RowStyle())
        tblResize.RowStyles.Add(New RowStyle())
        tblResize.RowStyles.Add(New RowStyle())
        tblResize.Size = New Size(506, 166)
        tblResize.TabIndex = 2
        ' 
        ' Label7
        ' 
        Label7.Anchor = AnchorStyles.None
        Label7.AutoSize = True
        tblResize.SetColumnSpan(Label7, 2)
        Label7.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
        Label7.Location = New Point(182, 9)
        Label7.Name = "Label7"
        Label7.Padding = New Padding(6)
        Label7.Size = New Size(142, 27)
        Label7.TabIndex = 0
        Label7.Text = "Image Resize Settings"
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Left
        Label4.AutoSize = True
        Label4.Location = New Point(12, 44)
        Label4.Name = "Label4"
        Label4.Size = New Size(224, 15)
        Label4.TabIndex = 1
        Label4.Text = "&Destination image resolution (dots/inch):"
        ' 
        ' txtHeight
        ' 
        txtHeight.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtHeight, resources.GetString("txtHeight.HelpString"))
        txtHeight.Location = New Point(316, 100)
        txtHeight.Name = "txtHeight"
        HelpProvider1.SetShowHelp(txtHeight, True)
        txtHeight.Size = New Size(178, 23)
        txtHeight.TabIndex = 6
        txtHeight.WordWrap = False
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Left
        Label2.AutoSize = True
        Label2.Location = New Point(12, 74)
        Label2.Name = "Label2"
        Label2.Size = New Size(293, 15)
        Label2.TabIndex = 3
        Label2.Text = "&Width of location where image will be pasted (inches):"
        ' 
        ' txtWidth
        ' 
        txtWidth.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtWidth, resources.GetString("txtWidth.HelpString"))
        txtWidth.Location = New Point(316, 70)
        txtWidth.Name = "txtWidth"
        HelpProvider1.SetShowHelp(txtWidth, True)
        txtWidth.Size = New Size(178, 23)
        txtWidth.TabIndex = 4
        txtWidth.WordWrap = False
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Left
        Label5.AutoSize = True
        Label5.Location = New Point(12, 104)
        Label5.Name = "Label5"
        Label5.Size = New Size(297, 15)
        Label5.TabIndex = 5
        Label5.Text = "&Height of location where image will be pasted (inches):"
        ' 
        ' Label6
        ' 
        Label6.Anchor = AnchorStyles.Left
        Label6.AutoSize = True
        Label6.Location = New Point(12, 134)
        Label6.Name = "Label6"
        Label6.Size = New Size(280, 15)
        Label6.TabIndex = 7
        Label6.Text = "&Page layout for single or multiple graphs per image:"
        ' 
        ' txtResolution
        ' 
        txtResolution.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtResolution, "Enter the resolution where the image will ultimately be rendered. For example, if you intend to print the image, set this to 300 or 600 dpi; if intended for screen display, set to 72 or 96.")
        txtResolution.Location = New Point(316, 40)
        txtResolution.Name = "txtResolution"
        HelpProvider1.SetShowHelp(txtResolution, True)
        txtResolution.Size = New Size(178, 23)
        txtResolution.TabIndex = 2
        txtResolution.WordWrap = False
        ' 
        ' cboLayout
        ' 
        cboLayout.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cboLayout.DropDownStyle = ComboBoxStyle.DropDownList
        cboLayout.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboLayout, "Just like printing, you can use the Page Setup form to define and select the page layout to use when creating the image. This will allow you to create a single image that contains multiple graphs.")
        cboLayout.Items.AddRange(New Object() {"Clipboard Metafile", "Clipboard Bitmap", "Graphic File (will prompt for filename)"})
        cboLayout.Location = New Point(316, 130)
        cboLayout.Name = "cboLayout"
        HelpProvider1.SetShowHelp(cboLayout, True)
        cboLayout.Size = New Size(178, 23)
        cboLayout.TabIndex = 8
        ' 
        ' frmImage
        ' 
        AcceptButton = btnOK
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowOnly
        CancelButton = btnCancel
        ClientSize = New Size(528, 496)
        Controls.Add(TableLayoutPanel1)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        HelpButton = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmImage"
        Padding = New Padding(8)
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Send Image To"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        tblResize.ResumeLayout(False)
        tblResize.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtWidth As TextBox
    Friend WithEvents cboFormat As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtResolution As TextBox
    Friend WithEvents chkResize As CheckBox
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents txtHeight As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents cboLayout As ComboBox
    Friend WithEvents chkAllGraphs As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents tblResize As TableLayoutPanel
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
End Class
