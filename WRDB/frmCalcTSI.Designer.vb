<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalcTSI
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
        components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalcTSI))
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
        Label5 = New Label()
        cboTN = New ComboBox()
        cboTSI = New ComboBox()
        lblTN = New Label()
        cboTP = New ComboBox()
        Label3 = New Label()
        cboSecchi = New ComboBox()
        Label4 = New Label()
        cboChl = New ComboBox()
        cboMethod = New ComboBox()
        Label1 = New Label()
        lblSecchi = New Label()
        Label8 = New Label()
        Label2 = New Label()
        Label10 = New Label()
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
        btnNext.Location = New Point(207, 371)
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
        btnCancel.Location = New Point(280, 371)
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
        TabControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel2.SetColumnSpan(TabControl1, 4)
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Controls.Add(TabPage2)
        TabControl1.Font = New Font("Segoe UI", 9F)
        TabControl1.HotTrack = True
        TabControl1.Location = New Point(2, 2)
        TabControl1.Margin = New Padding(2)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(353, 365)
        TabControl1.TabIndex = 0
        ' 
        ' TabPage1
        ' 
        TabPage1.Controls.Add(TableLayoutPanel1)
        TabPage1.Location = New Point(4, 24)
        TabPage1.Margin = New Padding(2)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(2)
        TabPage1.Size = New Size(345, 337)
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
        TableLayoutPanel1.Controls.Add(cboTableName, 1, 11)
        TableLayoutPanel1.Controls.Add(cboCCode, 1, 9)
        TableLayoutPanel1.Controls.Add(Label9, 0, 11)
        TableLayoutPanel1.Controls.Add(Label7, 0, 9)
        TableLayoutPanel1.Controls.Add(Label6, 0, 7)
        TableLayoutPanel1.Controls.Add(Label5, 0, 8)
        TableLayoutPanel1.Controls.Add(cboTN, 1, 6)
        TableLayoutPanel1.Controls.Add(cboTSI, 1, 8)
        TableLayoutPanel1.Controls.Add(lblTN, 0, 6)
        TableLayoutPanel1.Controls.Add(cboTP, 1, 5)
        TableLayoutPanel1.Controls.Add(Label3, 0, 1)
        TableLayoutPanel1.Controls.Add(cboSecchi, 1, 4)
        TableLayoutPanel1.Controls.Add(Label4, 0, 5)
        TableLayoutPanel1.Controls.Add(cboChl, 1, 3)
        TableLayoutPanel1.Controls.Add(cboMethod, 1, 2)
        TableLayoutPanel1.Controls.Add(Label1, 0, 0)
        TableLayoutPanel1.Controls.Add(lblSecchi, 0, 4)
        TableLayoutPanel1.Controls.Add(Label8, 0, 2)
        TableLayoutPanel1.Controls.Add(Label2, 0, 3)
        TableLayoutPanel1.Controls.Add(Label10, 0, 10)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(2, 2)
        TableLayoutPanel1.Margin = New Padding(2)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 12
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
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(341, 333)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' cboTableName
        ' 
        cboTableName.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboTableName.DropDownStyle = ComboBoxStyle.DropDownList
        cboTableName.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboTableName, "Select the existing Working table that will receive the newly calculated data. You can also create a new Working table by selecting the (New Table) item on the list.")
        cboTableName.Location = New Point(148, 308)
        cboTableName.Margin = New Padding(2)
        cboTableName.Name = "cboTableName"
        HelpProvider1.SetShowHelp(cboTableName, True)
        cboTableName.Size = New Size(191, 23)
        cboTableName.Sorted = True
        cboTableName.TabIndex = 19
        ' 
        ' cboCCode
        ' 
        cboCCode.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboCCode.DropDownStyle = ComboBoxStyle.DropDownList
        cboCCode.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboCCode, "This CCode will be assigned to each new record that is computed.")
        cboCCode.Location = New Point(148, 261)
        cboCCode.Margin = New Padding(2)
        cboCCode.Name = "cboCCode"
        HelpProvider1.SetShowHelp(cboCCode, True)
        cboCCode.Size = New Size(191, 23)
        cboCCode.Sorted = True
        cboCCode.TabIndex = 16
        ' 
        ' Label9
        ' 
        Label9.Anchor = AnchorStyles.Left
        Label9.AutoSize = True
        Label9.Location = New Point(2, 312)
        Label9.Margin = New Padding(2, 0, 2, 0)
        Label9.Name = "Label9"
        Label9.Size = New Size(86, 15)
        Label9.TabIndex = 18
        Label9.Text = "&Working Table:"
        ' 
        ' Label7
        ' 
        Label7.Anchor = AnchorStyles.Left
        Label7.AutoSize = True
        Label7.Location = New Point(2, 265)
        Label7.Margin = New Padding(2, 0, 2, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(136, 15)
        Label7.TabIndex = 15
        Label7.Text = "CCode for New &Records:"
        ' 
        ' Label6
        ' 
        Label6.Anchor = AnchorStyles.None
        Label6.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(Label6, 2)
        Label6.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label6.Location = New Point(58, 212)
        Label6.Margin = New Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Padding = New Padding(0, 5, 0, 0)
        Label6.Size = New Size(224, 20)
        Label6.TabIndex = 12
        Label6.Text = "PCode/CCode for Calculated Parameter"
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Left
        Label5.AutoSize = True
        Label5.Location = New Point(2, 238)
        Label5.Margin = New Padding(2, 0, 2, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(110, 15)
        Label5.TabIndex = 13
        Label5.Text = "&Trophic State Index:"
        ' 
        ' cboTN
        ' 
        cboTN.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboTN.DropDownStyle = ComboBoxStyle.DropDownList
        cboTN.FormattingEnabled = True
        cboTN.Location = New Point(148, 187)
        cboTN.Margin = New Padding(2)
        cboTN.Name = "cboTN"
        cboTN.Size = New Size(191, 23)
        cboTN.Sorted = True
        cboTN.TabIndex = 11
        ' 
        ' cboTSI
        ' 
        cboTSI.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboTSI.DropDownStyle = ComboBoxStyle.DropDownList
        cboTSI.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboTSI, "This PCode will be assigned to the computed load records.")
        cboTSI.Location = New Point(148, 234)
        cboTSI.Margin = New Padding(2)
        cboTSI.Name = "cboTSI"
        HelpProvider1.SetShowHelp(cboTSI, True)
        cboTSI.Size = New Size(191, 23)
        cboTSI.Sorted = True
        cboTSI.TabIndex = 14
        ' 
        ' lblTN
        ' 
        lblTN.Anchor = AnchorStyles.Left
        lblTN.AutoSize = True
        lblTN.Location = New Point(2, 191)
        lblTN.Margin = New Padding(2, 0, 2, 0)
        lblTN.Name = "lblTN"
        lblTN.Size = New Size(126, 15)
        lblTN.TabIndex = 10
        lblTN.Text = "Total &Nitrogen (mg/L):"
        ' 
        ' cboTP
        ' 
        cboTP.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboTP.DropDownStyle = ComboBoxStyle.DropDownList
        cboTP.FormattingEnabled = True
        cboTP.Location = New Point(148, 160)
        cboTP.Margin = New Padding(2)
        cboTP.Name = "cboTP"
        cboTP.Size = New Size(191, 23)
        cboTP.Sorted = True
        cboTP.TabIndex = 9
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.None
        Label3.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(Label3, 2)
        Label3.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label3.Location = New Point(87, 57)
        Label3.Margin = New Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Padding = New Padding(0, 5, 0, 0)
        Label3.Size = New Size(167, 20)
        Label3.TabIndex = 1
        Label3.Text = "PCodes for Input Parameters"
        ' 
        ' cboSecchi
        ' 
        cboSecchi.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboSecchi.DropDownStyle = ComboBoxStyle.DropDownList
        cboSecchi.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboSecchi, "This is the PCode associated with the discharge (flow rate) that occurs at the" &
        " same time as the recorded constituent concentration.")
        cboSecchi.Location = New Point(148, 133)
        cboSecchi.Margin = New Padding(2)
        cboSecchi.Name = "cboSecchi"
        HelpProvider1.SetShowHelp(cboSecchi, True)
        cboSecchi.Size = New Size(191, 23)
        cboSecchi.Sorted = True
        cboSecchi.TabIndex = 7
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Left
        Label4.AutoSize = True
        Label4.Location = New Point(2, 164)
        Label4.Margin = New Padding(2, 0, 2, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(142, 15)
        Label4.TabIndex = 8
        Label4.Text = "Total &Phosphorus (mg/L):"
        ' 
        ' cboChl
        ' 
        cboChl.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboChl.DropDownStyle = ComboBoxStyle.DropDownList
        cboChl.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboChl, "This is the PCode assocated with the desired constituent concentration.")
        cboChl.Location = New Point(148, 106)
        cboChl.Margin = New Padding(2)
        cboChl.Name = "cboChl"
        HelpProvider1.SetShowHelp(cboChl, True)
        cboChl.Size = New Size(191, 23)
        cboChl.Sorted = True
        cboChl.TabIndex = 5
        ' 
        ' cboMethod
        ' 
        cboMethod.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboMethod.DropDownStyle = ComboBoxStyle.DropDownList
        cboMethod.FormattingEnabled = True
        cboMethod.Items.AddRange(New Object() {"Carlson", "Sigua, Williams, Coleman and Starks", "Florida Department of Environmental Protection"})
        cboMethod.Location = New Point(148, 79)
        cboMethod.Margin = New Padding(2)
        cboMethod.Name = "cboMethod"
        cboMethod.Size = New Size(191, 23)
        cboMethod.TabIndex = 3
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label1.AutoEllipsis = True
        Label1.AutoSize = True
        Label1.BackColor = SystemColors.Info
        Label1.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel1.SetColumnSpan(Label1, 2)
        Label1.Font = New Font("Segoe UI", 9F)
        Label1.Location = New Point(2, 0)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(337, 57)
        Label1.TabIndex = 0
        Label1.Text = resources.GetString("Label1.Text")
        Label1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' lblSecchi
        ' 
        lblSecchi.Anchor = AnchorStyles.Left
        lblSecchi.AutoSize = True
        lblSecchi.Location = New Point(2, 137)
        lblSecchi.Margin = New Padding(2, 0, 2, 0)
        lblSecchi.Name = "lblSecchi"
        lblSecchi.Size = New Size(101, 15)
        lblSecchi.TabIndex = 6
        lblSecchi.Text = "&Secchi Depth (m):"
        ' 
        ' Label8
        ' 
        Label8.Anchor = AnchorStyles.Left
        Label8.AutoSize = True
        Label8.Location = New Point(2, 83)
        Label8.Margin = New Padding(2, 0, 2, 0)
        Label8.Name = "Label8"
        Label8.Size = New Size(71, 15)
        Label8.TabIndex = 2
        Label8.Text = "TSI &Method:"
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Left
        Label2.AutoSize = True
        Label2.Location = New Point(2, 110)
        Label2.Margin = New Padding(2, 0, 2, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(140, 15)
        Label2.TabIndex = 4
        Label2.Text = "&Chlorophyll a (mg/m^3):"
        ' 
        ' Label10
        ' 
        Label10.Anchor = AnchorStyles.None
        Label10.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(Label10, 2)
        Label10.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label10.Location = New Point(123, 286)
        Label10.Margin = New Padding(2, 0, 2, 0)
        Label10.Name = "Label10"
        Label10.Padding = New Padding(0, 5, 0, 0)
        Label10.Size = New Size(94, 20)
        Label10.TabIndex = 17
        Label10.Text = "Send Results To"
        ' 
        ' TabPage2
        ' 
        TabPage2.Controls.Add(dgRecords)
        TabPage2.Location = New Point(4, 24)
        TabPage2.Margin = New Padding(2)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New Padding(2)
        TabPage2.Size = New Size(345, 337)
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
        dgRecords.Size = New Size(341, 333)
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
        btnHelp.Location = New Point(2, 371)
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
        btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        btnJournal.Location = New Point(177, 372)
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
        TableLayoutPanel2.Size = New Size(357, 402)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' frmCalcTSI
        ' 
        AcceptButton = btnNext
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = btnCancel
        ClientSize = New Size(369, 414)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F)
        HelpButton = True
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(2)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(385, 453)
        Name = "frmCalcTSI"
        Padding = New Padding(6)
        ShowInTaskbar = False
        SizeGripStyle = SizeGripStyle.Show
        StartPosition = FormStartPosition.Manual
        Text = "Calculate Trophic State Index"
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
    Friend WithEvents cboSecchi As ComboBox
    Friend WithEvents cboChl As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblSecchi As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents cboTSI As ComboBox
    Friend WithEvents cboCCode As ComboBox
    Friend WithEvents dgRecords As DataGridView
    Friend WithEvents btnHelp As Button
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents lblTN As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cboTN As ComboBox
    Friend WithEvents cboTP As ComboBox
    Friend WithEvents cboTableName As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents cboMethod As ComboBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnJournal As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label10 As Label
End Class
