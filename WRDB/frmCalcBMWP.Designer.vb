<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCalcBMWP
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
        components = New ComponentModel.Container()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmCalcBMWP))
        btnNext = New Button()
        btnCancel = New Button()
        TabControl1 = New TabControl()
        TabPage1 = New TabPage()
        TableLayoutPanel1 = New TableLayoutPanel()
        cboTableName = New ComboBox()
        cboCCode = New ComboBox()
        Label9 = New Label()
        Label7 = New Label()
        Label6 = New Label()
        cboBWMP = New ComboBox()
        Label3 = New Label()
        Label1 = New Label()
        Label10 = New Label()
        txtPCodeInfo = New TextBox()
        Label2 = New Label()
        Label4 = New Label()
        cboPCodeGroup = New ComboBox()
        TabPage2 = New TabPage()
        dgRecords = New DataGridView()
        btnHelp = New Button()
        ImageList1 = New ImageList(components)
        HelpProvider1 = New HelpProvider()
        btnJournal = New Button()
        ToolTip1 = New ToolTip(components)
        TableLayoutPanel2 = New TableLayoutPanel()
        TabControl1.SuspendLayout()
        TabPage1.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        TabPage2.SuspendLayout()
        CType(dgRecords, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' btnNext
        ' 
        btnNext.Anchor = AnchorStyles.None
        btnNext.AutoSize = True
        btnNext.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnNext.Font = New Font("Segoe UI", 9F)
        btnNext.Location = New Point(207, 437)
        btnNext.Margin = New Padding(2)
        btnNext.Name = "btnNext"
        btnNext.Padding = New Padding(2)
        btnNext.Size = New Size(69, 29)
        btnNext.TabIndex = 3
        btnNext.Text = "    &Next    "
        btnNext.UseVisualStyleBackColor = True
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.None
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Font = New Font("Segoe UI", 9F)
        btnCancel.Location = New Point(280, 437)
        btnCancel.Margin = New Padding(2)
        btnCancel.Name = "btnCancel"
        btnCancel.Padding = New Padding(2)
        btnCancel.Size = New Size(75, 29)
        btnCancel.TabIndex = 4
        btnCancel.Text = "   Cancel   "
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' TabControl1
        ' 
        TabControl1.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) Or AnchorStyles.Left) Or AnchorStyles.Right, AnchorStyles)
        TableLayoutPanel2.SetColumnSpan(TabControl1, 4)
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Controls.Add(TabPage2)
        TabControl1.Font = New Font("Segoe UI", 9F)
        TabControl1.HotTrack = True
        TabControl1.Location = New Point(2, 2)
        TabControl1.Margin = New Padding(2)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(353, 431)
        TabControl1.TabIndex = 0
        ' 
        ' TabPage1
        ' 
        TabPage1.Controls.Add(TableLayoutPanel1)
        TabPage1.Location = New Point(4, 24)
        TabPage1.Margin = New Padding(2)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(2)
        TabPage1.Size = New Size(345, 403)
        TabPage1.TabIndex = 0
        TabPage1.Text = "Step 1: Specify Parameters"
        TabPage1.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.AutoScroll = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Controls.Add(cboTableName, 1, 10)
        TableLayoutPanel1.Controls.Add(cboCCode, 1, 8)
        TableLayoutPanel1.Controls.Add(Label9, 0, 10)
        TableLayoutPanel1.Controls.Add(Label7, 0, 8)
        TableLayoutPanel1.Controls.Add(Label6, 0, 6)
        TableLayoutPanel1.Controls.Add(cboBWMP, 1, 7)
        TableLayoutPanel1.Controls.Add(Label3, 0, 1)
        TableLayoutPanel1.Controls.Add(Label1, 0, 0)
        TableLayoutPanel1.Controls.Add(Label10, 0, 9)
        TableLayoutPanel1.Controls.Add(txtPCodeInfo, 0, 4)
        TableLayoutPanel1.Controls.Add(Label2, 0, 7)
        TableLayoutPanel1.Controls.Add(Label4, 0, 5)
        TableLayoutPanel1.Controls.Add(cboPCodeGroup, 1, 5)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(2, 2)
        TableLayoutPanel1.Margin = New Padding(2)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 11
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        TableLayoutPanel1.Size = New Size(341, 399)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' cboTableName
        ' 
        cboTableName.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboTableName.DropDownStyle = ComboBoxStyle.DropDownList
        cboTableName.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboTableName, "Select the existing Working table that will receive the newly calculated data. You can also create a new Working table by selecting the (New Table) item on the list.")
        cboTableName.Location = New Point(142, 374)
        cboTableName.Margin = New Padding(2)
        cboTableName.Name = "cboTableName"
        HelpProvider1.SetShowHelp(cboTableName, True)
        cboTableName.Size = New Size(197, 23)
        cboTableName.Sorted = True
        cboTableName.TabIndex = 12
        ' 
        ' cboCCode
        ' 
        cboCCode.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboCCode.DropDownStyle = ComboBoxStyle.DropDownList
        cboCCode.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboCCode, "This CCode will be assigned to each new record that is computed.")
        cboCCode.Location = New Point(142, 327)
        cboCCode.Margin = New Padding(2)
        cboCCode.Name = "cboCCode"
        HelpProvider1.SetShowHelp(cboCCode, True)
        cboCCode.Size = New Size(197, 23)
        cboCCode.Sorted = True
        cboCCode.TabIndex = 9
        ' 
        ' Label9
        ' 
        Label9.Anchor = AnchorStyles.Left
        Label9.AutoSize = True
        Label9.Location = New Point(2, 378)
        Label9.Margin = New Padding(2, 0, 2, 0)
        Label9.Name = "Label9"
        Label9.Size = New Size(86, 15)
        Label9.TabIndex = 11
        Label9.Text = "&Working Table:"
        ' 
        ' Label7
        ' 
        Label7.Anchor = AnchorStyles.Left
        Label7.AutoSize = True
        Label7.Location = New Point(2, 331)
        Label7.Margin = New Padding(2, 0, 2, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(136, 15)
        Label7.TabIndex = 8
        Label7.Text = "CCode for New &Records:"
        ' 
        ' Label6
        ' 
        Label6.Anchor = AnchorStyles.None
        Label6.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(Label6, 2)
        Label6.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label6.Location = New Point(58, 278)
        Label6.Margin = New Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Padding = New Padding(0, 5, 0, 0)
        Label6.Size = New Size(224, 20)
        Label6.TabIndex = 5
        Label6.Text = "PCode/CCode for Calculated Parameter"
        ' 
        ' cboBWMP
        ' 
        cboBWMP.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboBWMP.DropDownStyle = ComboBoxStyle.DropDownList
        cboBWMP.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboBWMP, "This PCode will be assigned to the computed load records.")
        cboBWMP.Location = New Point(142, 300)
        cboBWMP.Margin = New Padding(2)
        cboBWMP.Name = "cboBWMP"
        HelpProvider1.SetShowHelp(cboBWMP, True)
        cboBWMP.Size = New Size(197, 23)
        cboBWMP.Sorted = True
        cboBWMP.TabIndex = 7
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.None
        Label3.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(Label3, 2)
        Label3.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label3.Location = New Point(87, 119)
        Label3.Margin = New Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Padding = New Padding(0, 5, 0, 0)
        Label3.Size = New Size(167, 20)
        Label3.TabIndex = 1
        Label3.Text = "PCodes for Input Parameters"
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        Label1.AutoEllipsis = True
        Label1.BackColor = SystemColors.Info
        Label1.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel1.SetColumnSpan(Label1, 2)
        Label1.Font = New Font("Segoe UI", 9F)
        Label1.Location = New Point(2, 0)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(337, 119)
        Label1.TabIndex = 0
        Label1.Text = resources.GetString("Label1.Text")
        Label1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label10
        ' 
        Label10.Anchor = AnchorStyles.None
        Label10.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(Label10, 2)
        Label10.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label10.Location = New Point(123, 352)
        Label10.Margin = New Padding(2, 0, 2, 0)
        Label10.Name = "Label10"
        Label10.Padding = New Padding(0, 5, 0, 0)
        Label10.Size = New Size(94, 20)
        Label10.TabIndex = 10
        Label10.Text = "Send Results To"
        ' 
        ' txtPCodeInfo
        ' 
        txtPCodeInfo.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        txtPCodeInfo.BorderStyle = BorderStyle.FixedSingle
        TableLayoutPanel1.SetColumnSpan(txtPCodeInfo, 2)
        txtPCodeInfo.Location = New Point(2, 141)
        txtPCodeInfo.Margin = New Padding(2)
        txtPCodeInfo.Multiline = True
        txtPCodeInfo.Name = "txtPCodeInfo"
        txtPCodeInfo.ReadOnly = True
        txtPCodeInfo.ScrollBars = ScrollBars.Vertical
        txtPCodeInfo.Size = New Size(337, 108)
        txtPCodeInfo.TabIndex = 2
        txtPCodeInfo.Text = resources.GetString("txtPCodeInfo.Text")
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Left
        Label2.AutoSize = True
        Label2.Location = New Point(2, 304)
        Label2.Margin = New Padding(2, 0, 2, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(135, 15)
        Label2.TabIndex = 6
        Label2.Text = "&PCode for New Records:"
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Left
        Label4.AutoSize = True
        Label4.Location = New Point(2, 257)
        Label4.Margin = New Padding(2, 0, 2, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(116, 15)
        Label4.TabIndex = 3
        Label4.Text = "PCode &Group Name:"
        ' 
        ' cboPCodeGroup
        ' 
        cboPCodeGroup.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboPCodeGroup.DropDownStyle = ComboBoxStyle.DropDownList
        cboPCodeGroup.FormattingEnabled = True
        cboPCodeGroup.Location = New Point(142, 253)
        cboPCodeGroup.Margin = New Padding(2)
        cboPCodeGroup.Name = "cboPCodeGroup"
        cboPCodeGroup.Size = New Size(197, 23)
        cboPCodeGroup.Sorted = True
        cboPCodeGroup.TabIndex = 4
        ' 
        ' TabPage2
        ' 
        TabPage2.Controls.Add(dgRecords)
        TabPage2.Location = New Point(4, 24)
        TabPage2.Margin = New Padding(2)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New Padding(2)
        TabPage2.Size = New Size(345, 403)
        TabPage2.TabIndex = 1
        TabPage2.Text = "Step 2: Data Crosstab"
        TabPage2.UseVisualStyleBackColor = True
        ' 
        ' dgRecords
        ' 
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = SystemColors.Control
        DataGridViewCellStyle1.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle1.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.True
        dgRecords.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        dgRecords.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = SystemColors.Window
        DataGridViewCellStyle2.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle2.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.False
        dgRecords.DefaultCellStyle = DataGridViewCellStyle2
        dgRecords.Dock = DockStyle.Fill
        dgRecords.Location = New Point(2, 2)
        dgRecords.Margin = New Padding(2)
        dgRecords.Name = "dgRecords"
        dgRecords.RowHeadersWidth = 51
        dgRecords.Size = New Size(341, 399)
        dgRecords.TabIndex = 0
        ' 
        ' btnHelp
        ' 
        btnHelp.Anchor = AnchorStyles.Left
        btnHelp.AutoSize = True
        btnHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnHelp.BackColor = Color.Transparent
        btnHelp.Font = New Font("Segoe UI", 9F)
        HelpProvider1.SetHelpString(btnHelp, "Display the help manual topic associated with this tool.")
        btnHelp.ImageAlign = ContentAlignment.MiddleLeft
        btnHelp.ImageIndex = 3
        btnHelp.ImageList = ImageList1
        btnHelp.Location = New Point(2, 437)
        btnHelp.Margin = New Padding(2)
        btnHelp.Name = "btnHelp"
        btnHelp.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnHelp, True)
        btnHelp.Size = New Size(70, 29)
        btnHelp.TabIndex = 1
        btnHelp.Text = "     &Help   "
        btnHelp.TextAlign = ContentAlignment.MiddleLeft
        btnHelp.UseVisualStyleBackColor = True
        ' 
        ' ImageList1
        ' 
        ImageList1.ColorDepth = ColorDepth.Depth8Bit
        ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), ImageListStreamer)
        ImageList1.TransparentColor = Color.Fuchsia
        ImageList1.Images.SetKeyName(0, "Find.bmp")
        ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        ImageList1.Images.SetKeyName(2, "Relationships.bmp")
        ImageList1.Images.SetKeyName(3, "Help.png")
        ' 
        ' btnJournal
        ' 
        btnJournal.Anchor = AnchorStyles.None
        btnJournal.AutoSize = True
        btnJournal.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnJournal.Font = New Font("Segoe UI", 9F)
        HelpProvider1.SetHelpString(btnJournal, resources.GetString("btnJournal.HelpString"))
        btnJournal.Image = My.Resources._126_Edit_16x16_72
        btnJournal.Location = New Point(177, 438)
        btnJournal.Margin = New Padding(2)
        btnJournal.Name = "btnJournal"
        btnJournal.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnJournal, True)
        btnJournal.Size = New Size(26, 26)
        btnJournal.TabIndex = 2
        ToolTip1.SetToolTip(btnJournal, "Add description for Journal")
        btnJournal.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 4
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(btnCancel, 3, 1)
        TableLayoutPanel2.Controls.Add(btnNext, 2, 1)
        TableLayoutPanel2.Controls.Add(TabControl1, 0, 0)
        TableLayoutPanel2.Controls.Add(btnJournal, 1, 1)
        TableLayoutPanel2.Controls.Add(btnHelp, 0, 1)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(6, 6)
        TableLayoutPanel2.Margin = New Padding(2)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(357, 468)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' frmCalcBMWP
        ' 
        AcceptButton = btnNext
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = btnCancel
        ClientSize = New Size(369, 480)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F)
        HelpButton = True
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(2)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(385, 434)
        Name = "frmCalcBMWP"
        Padding = New Padding(6)
        ShowInTaskbar = False
        SizeGripStyle = SizeGripStyle.Show
        StartPosition = FormStartPosition.Manual
        Text = "Calculate Biological Monitoring Working Party (BMWP) Index"
        TabControl1.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TabPage2.ResumeLayout(False)
        CType(dgRecords, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ResumeLayout(False)
    End Sub
    Friend WithEvents btnNext As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents dgRecords As DataGridView
    Friend WithEvents btnHelp As Button
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnJournal As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents cboCCode As ComboBox
    Friend WithEvents cboBWMP As ComboBox
    Friend WithEvents txtPCodeInfo As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents cboPCodeGroup As ComboBox
    Friend WithEvents cboTableName As ComboBox
    Friend WithEvents Label9 As Label
End Class
