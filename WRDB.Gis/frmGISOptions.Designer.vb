Partial Class frmGISOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGISOptions))
        Me.tblButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.tblGrid = New System.Windows.Forms.TableLayoutPanel()
        Me.trkGridOpacity = New System.Windows.Forms.TrackBar()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblValueCategories = New System.Windows.Forms.Label()
        Me.txtValueCategories = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFontSize = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkThresholdMin = New System.Windows.Forms.CheckBox()
        Me.chkThresholdMax = New System.Windows.Forms.CheckBox()
        Me.txtThresholdMin = New System.Windows.Forms.TextBox()
        Me.txtThresholdMax = New System.Windows.Forms.TextBox()
        Me.cboColor1 = New WRDB.Controls.ColorPickerCombo()
        Me.cboColor2 = New WRDB.Controls.ColorPickerCombo()
        Me.cboColor3 = New WRDB.Controls.ColorPickerCombo()
        Me.cboColor4 = New WRDB.Controls.ColorPickerCombo()
        Me.lblColor1 = New System.Windows.Forms.Label()
        Me.lblColor2 = New System.Windows.Forms.Label()
        Me.lblColor3 = New System.Windows.Forms.Label()
        Me.lblColor4 = New System.Windows.Forms.Label()
        Me.chkInvert = New System.Windows.Forms.CheckBox()
        Me.lblColor0 = New System.Windows.Forms.Label()
        Me.picColor = New System.Windows.Forms.PictureBox()
        Me.cboColor0 = New WRDB.Controls.ColorPickerCombo()
        Me.lblColorScheme = New System.Windows.Forms.Label()
        Me.cboColorScheme = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboScalingOption = New System.Windows.Forms.ComboBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.chkOverrideScheme = New System.Windows.Forms.CheckBox()
        Me.cboPointColor = New System.Windows.Forms.ComboBox()
        Me.cboPointSize = New System.Windows.Forms.ComboBox()
        Me.cboContourColor = New System.Windows.Forms.ComboBox()
        Me.chkComputeContours = New System.Windows.Forms.CheckBox()
        Me.txtContourInterval = New System.Windows.Forms.TextBox()
        Me.cboContourLabelColor = New System.Windows.Forms.ComboBox()
        Me.cboContourLabelStyle = New System.Windows.Forms.ComboBox()
        Me.chkContourHalo = New System.Windows.Forms.CheckBox()
        Me.chkContourBorder = New System.Windows.Forms.CheckBox()
        Me.chkContourLabelCollisions = New System.Windows.Forms.CheckBox()
        Me.udContourLabelSize = New System.Windows.Forms.NumericUpDown()
        Me.chkContourSmoothing = New System.Windows.Forms.CheckBox()
        Me.trkContourOpacity = New System.Windows.Forms.TrackBar()
        Me.cboPointLabelColor = New System.Windows.Forms.ComboBox()
        Me.udPointLabelSize = New System.Windows.Forms.NumericUpDown()
        Me.udPointLabelDecimals = New System.Windows.Forms.NumericUpDown()
        Me.cboPointLabelStyle = New System.Windows.Forms.ComboBox()
        Me.chkPointLabelHalo = New System.Windows.Forms.CheckBox()
        Me.chkPointLabelBorder = New System.Windows.Forms.CheckBox()
        Me.chkPointLabelCollisions = New System.Windows.Forms.CheckBox()
        Me.trkPointLabelOpacity = New System.Windows.Forms.TrackBar()
        Me.udPointLabelAngle = New System.Windows.Forms.NumericUpDown()
        Me.trkPointOpacity = New System.Windows.Forms.TrackBar()
        Me.udXOffset = New System.Windows.Forms.NumericUpDown()
        Me.udYOffset = New System.Windows.Forms.NumericUpDown()
        Me.cboPointLabelOrientation = New System.Windows.Forms.ComboBox()
        Me.chkPointLabelShow = New System.Windows.Forms.CheckBox()
        Me.udContourWidth = New System.Windows.Forms.NumericUpDown()
        Me.cboPointLabelField = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tblPoints = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkPointLabelBackground = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tblSpatial = New System.Windows.Forms.TableLayoutPanel()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.tblContours = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.udContourDecimals = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.trkContourLabelOpacity = New System.Windows.Forms.TrackBar()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.chkContourBackground = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tblButtons.SuspendLayout()
        Me.tblGrid.SuspendLayout()
        CType(Me.trkGridOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.txtValueCategories, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.picColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udContourLabelSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkContourOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udPointLabelSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udPointLabelDecimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkPointLabelOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udPointLabelAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkPointOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udXOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udYOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udContourWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tblPoints.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.tblSpatial.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tblContours.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.udContourDecimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkContourLabelOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblButtons
        '
        Me.tblButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblButtons.AutoSize = True
        Me.tblButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblButtons.ColumnCount = 5
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblButtons.Controls.Add(Me.btnOK, 3, 0)
        Me.tblButtons.Controls.Add(Me.btnCancel, 4, 0)
        Me.tblButtons.Controls.Add(Me.btnReset, 0, 0)
        Me.tblButtons.Controls.Add(Me.btnApply, 2, 0)
        Me.tblButtons.Location = New System.Drawing.Point(9, 660)
        Me.tblButtons.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.tblButtons.Name = "tblButtons"
        Me.tblButtons.RowCount = 1
        Me.tblButtons.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblButtons.Size = New System.Drawing.Size(686, 35)
        Me.tblButtons.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.Location = New System.Drawing.Point(560, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(2)
        Me.btnOK.Size = New System.Drawing.Size(61, 29)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "    OK    "
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(627, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Size = New System.Drawing.Size(56, 29)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = " Close "
        '
        'btnReset
        '
        Me.btnReset.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnReset.AutoSize = True
        Me.btnReset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnReset.Location = New System.Drawing.Point(3, 3)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Padding = New System.Windows.Forms.Padding(2)
        Me.btnReset.Size = New System.Drawing.Size(61, 29)
        Me.btnReset.TabIndex = 0
        Me.btnReset.Text = "  &Reset  "
        '
        'btnApply
        '
        Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnApply.AutoSize = True
        Me.btnApply.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnApply.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.HelpProvider1.SetHelpString(Me.btnApply, "Apply these settings and refresh the map without closing the form.")
        Me.btnApply.Location = New System.Drawing.Point(496, 3)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnApply, True)
        Me.btnApply.Size = New System.Drawing.Size(58, 29)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = " &Apply "
        '
        'tblGrid
        '
        Me.tblGrid.AutoSize = True
        Me.tblGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblGrid.ColumnCount = 3
        Me.tblGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblGrid.Controls.Add(Me.trkGridOpacity, 1, 7)
        Me.tblGrid.Controls.Add(Me.Label30, 0, 7)
        Me.tblGrid.Controls.Add(Me.TableLayoutPanel4, 0, 9)
        Me.tblGrid.Controls.Add(Me.TableLayoutPanel2, 0, 8)
        Me.tblGrid.Controls.Add(Me.cboColor1, 1, 2)
        Me.tblGrid.Controls.Add(Me.cboColor2, 1, 3)
        Me.tblGrid.Controls.Add(Me.cboColor3, 1, 4)
        Me.tblGrid.Controls.Add(Me.cboColor4, 1, 5)
        Me.tblGrid.Controls.Add(Me.lblColor1, 0, 2)
        Me.tblGrid.Controls.Add(Me.lblColor2, 0, 3)
        Me.tblGrid.Controls.Add(Me.lblColor3, 0, 4)
        Me.tblGrid.Controls.Add(Me.lblColor4, 0, 5)
        Me.tblGrid.Controls.Add(Me.chkInvert, 0, 6)
        Me.tblGrid.Controls.Add(Me.lblColor0, 0, 1)
        Me.tblGrid.Controls.Add(Me.picColor, 2, 1)
        Me.tblGrid.Controls.Add(Me.cboColor0, 1, 1)
        Me.tblGrid.Controls.Add(Me.lblColorScheme, 0, 0)
        Me.tblGrid.Controls.Add(Me.cboColorScheme, 1, 0)
        Me.tblGrid.Controls.Add(Me.Label1, 0, 10)
        Me.tblGrid.Controls.Add(Me.cboScalingOption, 1, 10)
        Me.tblGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblGrid.Location = New System.Drawing.Point(3, 3)
        Me.tblGrid.Name = "tblGrid"
        Me.tblGrid.RowCount = 11
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGrid.Size = New System.Drawing.Size(656, 358)
        Me.tblGrid.TabIndex = 0
        '
        'trkGridOpacity
        '
        Me.trkGridOpacity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.trkGridOpacity.AutoSize = False
        Me.trkGridOpacity.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.HelpProvider1.SetHelpString(Me.trkGridOpacity, "Set the grid opacity from 0 (invisible) to 100 percent (opaque).")
        Me.trkGridOpacity.Location = New System.Drawing.Point(143, 227)
        Me.trkGridOpacity.Maximum = 100
        Me.trkGridOpacity.Name = "trkGridOpacity"
        Me.HelpProvider1.SetShowHelp(Me.trkGridOpacity, True)
        Me.trkGridOpacity.Size = New System.Drawing.Size(166, 27)
        Me.trkGridOpacity.TabIndex = 14
        Me.trkGridOpacity.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, 233)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(51, 15)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "Op&acity:"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.tblGrid.SetColumnSpan(Me.TableLayoutPanel4, 3)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblValueCategories, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtValueCategories, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtFontSize, 3, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 297)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(650, 29)
        Me.TableLayoutPanel4.TabIndex = 16
        '
        'lblValueCategories
        '
        Me.lblValueCategories.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblValueCategories.AutoSize = True
        Me.lblValueCategories.Location = New System.Drawing.Point(3, 7)
        Me.lblValueCategories.Name = "lblValueCategories"
        Me.lblValueCategories.Size = New System.Drawing.Size(133, 15)
        Me.lblValueCategories.TabIndex = 0
        Me.lblValueCategories.Text = "No. of Value &Categories:"
        '
        'txtValueCategories
        '
        Me.txtValueCategories.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.txtValueCategories, resources.GetString("txtValueCategories.HelpString"))
        Me.txtValueCategories.Location = New System.Drawing.Point(142, 3)
        Me.txtValueCategories.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtValueCategories.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.txtValueCategories.Name = "txtValueCategories"
        Me.HelpProvider1.SetShowHelp(Me.txtValueCategories, True)
        Me.txtValueCategories.Size = New System.Drawing.Size(41, 23)
        Me.txtValueCategories.TabIndex = 1
        Me.txtValueCategories.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(345, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Legend &Font Size:"
        '
        'txtFontSize
        '
        Me.txtFontSize.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.txtFontSize, "This controls the font size of the on-screen legend")
        Me.txtFontSize.Location = New System.Drawing.Point(450, 3)
        Me.txtFontSize.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.txtFontSize.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.txtFontSize.Name = "txtFontSize"
        Me.HelpProvider1.SetShowHelp(Me.txtFontSize, True)
        Me.txtFontSize.Size = New System.Drawing.Size(35, 23)
        Me.txtFontSize.TabIndex = 3
        Me.txtFontSize.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.tblGrid.SetColumnSpan(Me.TableLayoutPanel2, 3)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkThresholdMin, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkThresholdMax, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtThresholdMin, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtThresholdMax, 3, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 260)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(650, 31)
        Me.TableLayoutPanel2.TabIndex = 15
        '
        'chkThresholdMin
        '
        Me.chkThresholdMin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkThresholdMin.AutoSize = True
        Me.chkThresholdMin.Checked = True
        Me.chkThresholdMin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HelpProvider1.SetHelpString(Me.chkThresholdMin, "If checked, only shapes with values above the entered minimum threshold value wil" &
        "l be colored; all others will be assigned the Non-Threshold Color.")
        Me.chkThresholdMin.Location = New System.Drawing.Point(7, 6)
        Me.chkThresholdMin.Margin = New System.Windows.Forms.Padding(7, 6, 3, 6)
        Me.chkThresholdMin.Name = "chkThresholdMin"
        Me.HelpProvider1.SetShowHelp(Me.chkThresholdMin, True)
        Me.chkThresholdMin.Size = New System.Drawing.Size(138, 19)
        Me.chkThresholdMin.TabIndex = 0
        Me.chkThresholdMin.Text = "Mi&nimum Threshold:"
        Me.chkThresholdMin.UseVisualStyleBackColor = True
        '
        'chkThresholdMax
        '
        Me.chkThresholdMax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkThresholdMax.AutoSize = True
        Me.chkThresholdMax.Checked = True
        Me.chkThresholdMax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HelpProvider1.SetHelpString(Me.chkThresholdMax, "If checked, only shapes with values below the entered maximum threshold value wil" &
        "l be colored; all others will be assigned the Non-Threshold Color.")
        Me.chkThresholdMax.Location = New System.Drawing.Point(331, 6)
        Me.chkThresholdMax.Margin = New System.Windows.Forms.Padding(7, 6, 3, 6)
        Me.chkThresholdMax.Name = "chkThresholdMax"
        Me.HelpProvider1.SetShowHelp(Me.chkThresholdMax, True)
        Me.chkThresholdMax.Size = New System.Drawing.Size(139, 19)
        Me.chkThresholdMax.TabIndex = 2
        Me.chkThresholdMax.Text = "Ma&ximum Threshold:"
        Me.chkThresholdMax.UseVisualStyleBackColor = True
        '
        'txtThresholdMin
        '
        Me.txtThresholdMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtThresholdMin, resources.GetString("txtThresholdMin.HelpString"))
        Me.txtThresholdMin.Location = New System.Drawing.Point(151, 4)
        Me.txtThresholdMin.Name = "txtThresholdMin"
        Me.HelpProvider1.SetShowHelp(Me.txtThresholdMin, True)
        Me.txtThresholdMin.Size = New System.Drawing.Size(170, 23)
        Me.txtThresholdMin.TabIndex = 1
        '
        'txtThresholdMax
        '
        Me.txtThresholdMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtThresholdMax, resources.GetString("txtThresholdMax.HelpString"))
        Me.txtThresholdMax.Location = New System.Drawing.Point(476, 4)
        Me.txtThresholdMax.Name = "txtThresholdMax"
        Me.HelpProvider1.SetShowHelp(Me.txtThresholdMax, True)
        Me.txtThresholdMax.Size = New System.Drawing.Size(171, 23)
        Me.txtThresholdMax.TabIndex = 3
        '
        'cboColor1
        '
        Me.cboColor1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor1.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor1, "This is the color that will be associated with the minimum value of the selected " &
        "PCode.")
        Me.cboColor1.Location = New System.Drawing.Point(143, 62)
        Me.cboColor1.Name = "cboColor1"
        Me.HelpProvider1.SetShowHelp(Me.cboColor1, True)
        Me.cboColor1.Size = New System.Drawing.Size(460, 24)
        Me.cboColor1.TabIndex = 5
        '
        'cboColor2
        '
        Me.cboColor2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor2.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor2, "This is the color that will be associated with values at 1/3 the difference of th" &
        "e maximum and minimum values of the selected PCode.")
        Me.cboColor2.Location = New System.Drawing.Point(143, 92)
        Me.cboColor2.Name = "cboColor2"
        Me.HelpProvider1.SetShowHelp(Me.cboColor2, True)
        Me.cboColor2.Size = New System.Drawing.Size(460, 24)
        Me.cboColor2.TabIndex = 7
        '
        'cboColor3
        '
        Me.cboColor3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor3.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor3, "This is the color that will be associated with values at 2/3 the difference of th" &
        "e maximum and minimum values of the selected PCode.")
        Me.cboColor3.Location = New System.Drawing.Point(143, 122)
        Me.cboColor3.Name = "cboColor3"
        Me.HelpProvider1.SetShowHelp(Me.cboColor3, True)
        Me.cboColor3.Size = New System.Drawing.Size(460, 24)
        Me.cboColor3.TabIndex = 9
        '
        'cboColor4
        '
        Me.cboColor4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor4.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor4, "This is the color that will be associated with the maximum value of the selected " &
        "PCode.")
        Me.cboColor4.Location = New System.Drawing.Point(143, 152)
        Me.cboColor4.Name = "cboColor4"
        Me.HelpProvider1.SetShowHelp(Me.cboColor4, True)
        Me.cboColor4.Size = New System.Drawing.Size(460, 24)
        Me.cboColor4.TabIndex = 11
        '
        'lblColor1
        '
        Me.lblColor1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColor1.AutoSize = True
        Me.lblColor1.Location = New System.Drawing.Point(3, 66)
        Me.lblColor1.Name = "lblColor1"
        Me.lblColor1.Size = New System.Drawing.Size(111, 15)
        Me.lblColor1.TabIndex = 4
        Me.lblColor1.Text = "Color &1 (Min Value):"
        '
        'lblColor2
        '
        Me.lblColor2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColor2.AutoSize = True
        Me.lblColor2.Location = New System.Drawing.Point(3, 96)
        Me.lblColor2.Name = "lblColor2"
        Me.lblColor2.Size = New System.Drawing.Size(48, 15)
        Me.lblColor2.TabIndex = 6
        Me.lblColor2.Text = "Color &2:"
        '
        'lblColor3
        '
        Me.lblColor3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColor3.AutoSize = True
        Me.lblColor3.Location = New System.Drawing.Point(3, 126)
        Me.lblColor3.Name = "lblColor3"
        Me.lblColor3.Size = New System.Drawing.Size(48, 15)
        Me.lblColor3.TabIndex = 8
        Me.lblColor3.Text = "Color &3:"
        '
        'lblColor4
        '
        Me.lblColor4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColor4.AutoSize = True
        Me.lblColor4.Location = New System.Drawing.Point(3, 166)
        Me.lblColor4.Name = "lblColor4"
        Me.lblColor4.Size = New System.Drawing.Size(112, 15)
        Me.lblColor4.TabIndex = 10
        Me.lblColor4.Text = "Color &4 (Max Value):"
        '
        'chkInvert
        '
        Me.chkInvert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkInvert.AutoSize = True
        Me.tblGrid.SetColumnSpan(Me.chkInvert, 3)
        Me.HelpProvider1.SetHelpString(Me.chkInvert, "If this is checked, color 4 will be assigned to the minimum rather than the maxim" &
        "um value.")
        Me.chkInvert.Location = New System.Drawing.Point(7, 202)
        Me.chkInvert.Margin = New System.Windows.Forms.Padding(7, 3, 3, 3)
        Me.chkInvert.Name = "chkInvert"
        Me.HelpProvider1.SetShowHelp(Me.chkInvert, True)
        Me.chkInvert.Size = New System.Drawing.Size(345, 19)
        Me.chkInvert.TabIndex = 12
        Me.chkInvert.Text = "&Invert Colors (i.e., minimum value is associated with Color 4)"
        Me.chkInvert.UseVisualStyleBackColor = True
        '
        'lblColor0
        '
        Me.lblColor0.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColor0.AutoSize = True
        Me.lblColor0.Location = New System.Drawing.Point(3, 36)
        Me.lblColor0.Name = "lblColor0"
        Me.lblColor0.Size = New System.Drawing.Size(123, 15)
        Me.lblColor0.TabIndex = 2
        Me.lblColor0.Text = "&Non-Threshold Color:"
        '
        'picColor
        '
        Me.picColor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HelpProvider1.SetHelpString(Me.picColor, "This is a miniature legend, illustrating how the settings on the form will affect" &
        " coloration of your data layer.")
        Me.picColor.Location = New System.Drawing.Point(609, 32)
        Me.picColor.Name = "picColor"
        Me.tblGrid.SetRowSpan(Me.picColor, 5)
        Me.HelpProvider1.SetShowHelp(Me.picColor, True)
        Me.picColor.Size = New System.Drawing.Size(44, 164)
        Me.picColor.TabIndex = 2
        Me.picColor.TabStop = False
        '
        'cboColor0
        '
        Me.cboColor0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor0.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor0.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor0, "This is the color assigned to shapes that are below (or above) the specified Thre" &
        "shold Value below, depending on the setting for Threshold Treatment below.")
        Me.cboColor0.Location = New System.Drawing.Point(143, 32)
        Me.cboColor0.Name = "cboColor0"
        Me.HelpProvider1.SetShowHelp(Me.cboColor0, True)
        Me.cboColor0.Size = New System.Drawing.Size(460, 24)
        Me.cboColor0.TabIndex = 3
        '
        'lblColorScheme
        '
        Me.lblColorScheme.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColorScheme.AutoSize = True
        Me.lblColorScheme.Location = New System.Drawing.Point(3, 7)
        Me.lblColorScheme.Name = "lblColorScheme"
        Me.lblColorScheme.Size = New System.Drawing.Size(134, 15)
        Me.lblColorScheme.TabIndex = 0
        Me.lblColorScheme.Text = "&Standard Color Scheme:"
        '
        'cboColorScheme
        '
        Me.cboColorScheme.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.tblGrid.SetColumnSpan(Me.cboColorScheme, 2)
        Me.cboColorScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColorScheme.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColorScheme, "Select a standard color scheme (which will set appropriate colors below).")
        Me.cboColorScheme.Location = New System.Drawing.Point(143, 3)
        Me.cboColorScheme.Name = "cboColorScheme"
        Me.HelpProvider1.SetShowHelp(Me.cboColorScheme, True)
        Me.cboColorScheme.Size = New System.Drawing.Size(510, 23)
        Me.cboColorScheme.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Scaling &Option:"
        '
        'cboScalingOption
        '
        Me.cboScalingOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.tblGrid.SetColumnSpan(Me.cboScalingOption, 2)
        Me.cboScalingOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScalingOption.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboScalingOption, resources.GetString("cboScalingOption.HelpString"))
        Me.cboScalingOption.Location = New System.Drawing.Point(143, 332)
        Me.cboScalingOption.Name = "cboScalingOption"
        Me.HelpProvider1.SetShowHelp(Me.cboScalingOption, True)
        Me.cboScalingOption.Size = New System.Drawing.Size(510, 23)
        Me.cboScalingOption.TabIndex = 18
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.AutoEllipsis = True
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.Location = New System.Drawing.Point(9, 6)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(686, 107)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkOverrideScheme
        '
        Me.chkOverrideScheme.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.chkOverrideScheme.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkOverrideScheme, "When checked, the automatic coloring scheme defined above is ignored and the manu" &
        "al scheme defined on Layers | Coloring Scheme is used.")
        Me.chkOverrideScheme.Location = New System.Drawing.Point(3, 367)
        Me.chkOverrideScheme.Name = "chkOverrideScheme"
        Me.chkOverrideScheme.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.HelpProvider1.SetShowHelp(Me.chkOverrideScheme, True)
        Me.chkOverrideScheme.Size = New System.Drawing.Size(656, 29)
        Me.chkOverrideScheme.TabIndex = 1
        Me.chkOverrideScheme.Text = "O&verride with manual layer coloring scheme"
        Me.chkOverrideScheme.UseVisualStyleBackColor = True
        '
        'cboPointColor
        '
        Me.cboPointColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.cboPointColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPointColor.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPointColor, "Select the color to fill the thematic points. This overrides the User preference " &
        "setting.")
        Me.cboPointColor.Location = New System.Drawing.Point(71, 34)
        Me.cboPointColor.Name = "cboPointColor"
        Me.HelpProvider1.SetShowHelp(Me.cboPointColor, True)
        Me.cboPointColor.Size = New System.Drawing.Size(588, 23)
        Me.cboPointColor.TabIndex = 2
        '
        'cboPointSize
        '
        Me.cboPointSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.cboPointSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPointSize.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPointSize, "Select the size of the thematic points. This overrides the User preference settin" &
        "g.")
        Me.cboPointSize.Location = New System.Drawing.Point(71, 63)
        Me.cboPointSize.Name = "cboPointSize"
        Me.HelpProvider1.SetShowHelp(Me.cboPointSize, True)
        Me.cboPointSize.Size = New System.Drawing.Size(588, 23)
        Me.cboPointSize.TabIndex = 4
        '
        'cboContourColor
        '
        Me.cboContourColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.cboContourColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContourColor.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboContourColor, "The color of the contour lines.")
        Me.cboContourColor.Location = New System.Drawing.Point(71, 125)
        Me.cboContourColor.Name = "cboContourColor"
        Me.HelpProvider1.SetShowHelp(Me.cboContourColor, True)
        Me.cboContourColor.Size = New System.Drawing.Size(571, 23)
        Me.cboContourColor.TabIndex = 5
        '
        'chkComputeContours
        '
        Me.chkComputeContours.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkComputeContours.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkComputeContours, "If checked, contours will be drawn using the interpolated and smoothed spatial gr" &
        "id values.")
        Me.chkComputeContours.Location = New System.Drawing.Point(3, 5)
        Me.chkComputeContours.Name = "chkComputeContours"
        Me.HelpProvider1.SetShowHelp(Me.chkComputeContours, True)
        Me.chkComputeContours.Size = New System.Drawing.Size(133, 19)
        Me.chkComputeContours.TabIndex = 0
        Me.chkComputeContours.Text = "Comp&ute Contours?"
        Me.chkComputeContours.UseVisualStyleBackColor = True
        '
        'txtContourInterval
        '
        Me.txtContourInterval.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.txtContourInterval, "This is the desired interval between adjacent contours. If less than or equal to " &
        "zero will compute interval that gives at least 50 contour lines.")
        Me.txtContourInterval.Location = New System.Drawing.Point(260, 3)
        Me.txtContourInterval.Name = "txtContourInterval"
        Me.HelpProvider1.SetShowHelp(Me.txtContourInterval, True)
        Me.txtContourInterval.Size = New System.Drawing.Size(88, 23)
        Me.txtContourInterval.TabIndex = 2
        '
        'cboContourLabelColor
        '
        Me.cboContourLabelColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.cboContourLabelColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContourLabelColor.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboContourLabelColor, "The desired color of the contour labels. Note that contour labels are only drawn " &
        "when View | Data Labels is checked.")
        Me.cboContourLabelColor.Location = New System.Drawing.Point(71, 247)
        Me.cboContourLabelColor.Name = "cboContourLabelColor"
        Me.HelpProvider1.SetShowHelp(Me.cboContourLabelColor, True)
        Me.cboContourLabelColor.Size = New System.Drawing.Size(571, 23)
        Me.cboContourLabelColor.TabIndex = 12
        '
        'cboContourLabelStyle
        '
        Me.cboContourLabelStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.cboContourLabelStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContourLabelStyle.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboContourLabelStyle, "This controls the font style of the contour labels.")
        Me.cboContourLabelStyle.Location = New System.Drawing.Point(71, 311)
        Me.cboContourLabelStyle.Name = "cboContourLabelStyle"
        Me.HelpProvider1.SetShowHelp(Me.cboContourLabelStyle, True)
        Me.cboContourLabelStyle.Size = New System.Drawing.Size(571, 23)
        Me.cboContourLabelStyle.TabIndex = 15
        '
        'chkContourHalo
        '
        Me.chkContourHalo.AutoSize = True
        Me.tblContours.SetColumnSpan(Me.chkContourHalo, 2)
        Me.HelpProvider1.SetHelpString(Me.chkContourHalo, "If checked, contour labels will include halo which improves readability.")
        Me.chkContourHalo.Location = New System.Drawing.Point(3, 398)
        Me.chkContourHalo.Name = "chkContourHalo"
        Me.HelpProvider1.SetShowHelp(Me.chkContourHalo, True)
        Me.chkContourHalo.Size = New System.Drawing.Size(165, 19)
        Me.chkContourHalo.TabIndex = 19
        Me.chkContourHalo.Text = "Draw &Halo Around Labels?"
        Me.chkContourHalo.UseVisualStyleBackColor = True
        '
        'chkContourBorder
        '
        Me.chkContourBorder.AutoSize = True
        Me.tblContours.SetColumnSpan(Me.chkContourBorder, 2)
        Me.HelpProvider1.SetHelpString(Me.chkContourBorder, "If checked, borders will be drawn around each contour label.")
        Me.chkContourBorder.Location = New System.Drawing.Point(3, 423)
        Me.chkContourBorder.Name = "chkContourBorder"
        Me.HelpProvider1.SetShowHelp(Me.chkContourBorder, True)
        Me.chkContourBorder.Size = New System.Drawing.Size(175, 19)
        Me.chkContourBorder.TabIndex = 20
        Me.chkContourBorder.Text = "Draw &Border Around Labels?"
        Me.chkContourBorder.UseVisualStyleBackColor = True
        '
        'chkContourLabelCollisions
        '
        Me.chkContourLabelCollisions.AutoSize = True
        Me.tblContours.SetColumnSpan(Me.chkContourLabelCollisions, 2)
        Me.HelpProvider1.SetHelpString(Me.chkContourLabelCollisions, "If checked, overwriting of nearby labels will be prevented.")
        Me.chkContourLabelCollisions.Location = New System.Drawing.Point(3, 448)
        Me.chkContourLabelCollisions.Name = "chkContourLabelCollisions"
        Me.HelpProvider1.SetShowHelp(Me.chkContourLabelCollisions, True)
        Me.chkContourLabelCollisions.Size = New System.Drawing.Size(156, 19)
        Me.chkContourLabelCollisions.TabIndex = 21
        Me.chkContourLabelCollisions.Text = "&Prevent Label Collisions?"
        Me.chkContourLabelCollisions.UseVisualStyleBackColor = True
        '
        'udContourLabelSize
        '
        Me.udContourLabelSize.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.udContourLabelSize, "This controls the font size of the contour labels.")
        Me.udContourLabelSize.Location = New System.Drawing.Point(66, 3)
        Me.udContourLabelSize.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.udContourLabelSize.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.udContourLabelSize.Name = "udContourLabelSize"
        Me.HelpProvider1.SetShowHelp(Me.udContourLabelSize, True)
        Me.udContourLabelSize.Size = New System.Drawing.Size(35, 23)
        Me.udContourLabelSize.TabIndex = 1
        Me.udContourLabelSize.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'chkContourSmoothing
        '
        Me.chkContourSmoothing.AutoSize = True
        Me.tblContours.SetColumnSpan(Me.chkContourSmoothing, 2)
        Me.HelpProvider1.SetHelpString(Me.chkContourSmoothing, "If checked, a smooth spline curve will be fitted to each contour. Note that this " &
        "may cause some contours to cross.")
        Me.chkContourSmoothing.Location = New System.Drawing.Point(3, 100)
        Me.chkContourSmoothing.Name = "chkContourSmoothing"
        Me.HelpProvider1.SetShowHelp(Me.chkContourSmoothing, True)
        Me.chkContourSmoothing.Size = New System.Drawing.Size(249, 19)
        Me.chkContourSmoothing.TabIndex = 3
        Me.chkContourSmoothing.Text = "&Fit Smooth Curve to Computed Contours?"
        Me.chkContourSmoothing.UseVisualStyleBackColor = True
        '
        'trkContourOpacity
        '
        Me.trkContourOpacity.AutoSize = False
        Me.trkContourOpacity.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.HelpProvider1.SetHelpString(Me.trkContourOpacity, "Set the opacity from 0 (invisible) to 100 percent.")
        Me.trkContourOpacity.Location = New System.Drawing.Point(71, 183)
        Me.trkContourOpacity.Maximum = 100
        Me.trkContourOpacity.Name = "trkContourOpacity"
        Me.HelpProvider1.SetShowHelp(Me.trkContourOpacity, True)
        Me.trkContourOpacity.Size = New System.Drawing.Size(166, 27)
        Me.trkContourOpacity.TabIndex = 9
        Me.trkContourOpacity.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'cboPointLabelColor
        '
        Me.cboPointLabelColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.cboPointLabelColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPointLabelColor.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPointLabelColor, "The desired color of the point labels. Note that point labels are only drawn whe" &
        "n View | Data Labels is checked.")
        Me.cboPointLabelColor.Location = New System.Drawing.Point(71, 210)
        Me.cboPointLabelColor.Name = "cboPointLabelColor"
        Me.HelpProvider1.SetShowHelp(Me.cboPointLabelColor, True)
        Me.cboPointLabelColor.Size = New System.Drawing.Size(588, 23)
        Me.cboPointLabelColor.TabIndex = 12
        '
        'udPointLabelSize
        '
        Me.udPointLabelSize.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.udPointLabelSize, "This controls the font size of the point labels.")
        Me.udPointLabelSize.Location = New System.Drawing.Point(66, 3)
        Me.udPointLabelSize.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.udPointLabelSize.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.udPointLabelSize.Name = "udPointLabelSize"
        Me.HelpProvider1.SetShowHelp(Me.udPointLabelSize, True)
        Me.udPointLabelSize.Size = New System.Drawing.Size(35, 23)
        Me.udPointLabelSize.TabIndex = 1
        Me.udPointLabelSize.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'udPointLabelDecimals
        '
        Me.udPointLabelDecimals.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.udPointLabelDecimals, "The number of decimal digits to display (for numeric fields only).")
        Me.udPointLabelDecimals.Location = New System.Drawing.Point(199, 3)
        Me.udPointLabelDecimals.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.udPointLabelDecimals.Name = "udPointLabelDecimals"
        Me.HelpProvider1.SetShowHelp(Me.udPointLabelDecimals, True)
        Me.udPointLabelDecimals.Size = New System.Drawing.Size(29, 23)
        Me.udPointLabelDecimals.TabIndex = 3
        Me.udPointLabelDecimals.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'cboPointLabelStyle
        '
        Me.cboPointLabelStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.cboPointLabelStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPointLabelStyle.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPointLabelStyle, "This controls the font style of the point labels.")
        Me.cboPointLabelStyle.Location = New System.Drawing.Point(71, 309)
        Me.cboPointLabelStyle.Name = "cboPointLabelStyle"
        Me.HelpProvider1.SetShowHelp(Me.cboPointLabelStyle, True)
        Me.cboPointLabelStyle.Size = New System.Drawing.Size(588, 23)
        Me.cboPointLabelStyle.TabIndex = 16
        '
        'chkPointLabelHalo
        '
        Me.chkPointLabelHalo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPointLabelHalo.AutoSize = True
        Me.tblPoints.SetColumnSpan(Me.chkPointLabelHalo, 2)
        Me.HelpProvider1.SetHelpString(Me.chkPointLabelHalo, "If checked, point labels will include halo which improves readability.")
        Me.chkPointLabelHalo.Location = New System.Drawing.Point(3, 371)
        Me.chkPointLabelHalo.Name = "chkPointLabelHalo"
        Me.HelpProvider1.SetShowHelp(Me.chkPointLabelHalo, True)
        Me.chkPointLabelHalo.Size = New System.Drawing.Size(165, 19)
        Me.chkPointLabelHalo.TabIndex = 19
        Me.chkPointLabelHalo.Text = "Draw &Halo Around Labels?"
        Me.chkPointLabelHalo.UseVisualStyleBackColor = True
        '
        'chkPointLabelBorder
        '
        Me.chkPointLabelBorder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPointLabelBorder.AutoSize = True
        Me.tblPoints.SetColumnSpan(Me.chkPointLabelBorder, 2)
        Me.HelpProvider1.SetHelpString(Me.chkPointLabelBorder, "If checked, borders will be drawn around each point label.")
        Me.chkPointLabelBorder.Location = New System.Drawing.Point(3, 396)
        Me.chkPointLabelBorder.Name = "chkPointLabelBorder"
        Me.HelpProvider1.SetShowHelp(Me.chkPointLabelBorder, True)
        Me.chkPointLabelBorder.Size = New System.Drawing.Size(175, 19)
        Me.chkPointLabelBorder.TabIndex = 20
        Me.chkPointLabelBorder.Text = "Draw &Border Around Labels?"
        Me.chkPointLabelBorder.UseVisualStyleBackColor = True
        '
        'chkPointLabelCollisions
        '
        Me.chkPointLabelCollisions.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPointLabelCollisions.AutoSize = True
        Me.tblPoints.SetColumnSpan(Me.chkPointLabelCollisions, 2)
        Me.HelpProvider1.SetHelpString(Me.chkPointLabelCollisions, "If checked, overwriting of nearby point labels will be prevented.")
        Me.chkPointLabelCollisions.Location = New System.Drawing.Point(3, 446)
        Me.chkPointLabelCollisions.Name = "chkPointLabelCollisions"
        Me.HelpProvider1.SetShowHelp(Me.chkPointLabelCollisions, True)
        Me.chkPointLabelCollisions.Size = New System.Drawing.Size(156, 19)
        Me.chkPointLabelCollisions.TabIndex = 22
        Me.chkPointLabelCollisions.Text = "&Prevent Label Collisions?"
        Me.chkPointLabelCollisions.UseVisualStyleBackColor = True
        '
        'trkPointLabelOpacity
        '
        Me.trkPointLabelOpacity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.trkPointLabelOpacity.AutoSize = False
        Me.trkPointLabelOpacity.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.HelpProvider1.SetHelpString(Me.trkPointLabelOpacity, "Set the point label opacity from 0 (invisible) to 100 percent.")
        Me.trkPointLabelOpacity.Location = New System.Drawing.Point(71, 338)
        Me.trkPointLabelOpacity.Maximum = 100
        Me.trkPointLabelOpacity.Name = "trkPointLabelOpacity"
        Me.HelpProvider1.SetShowHelp(Me.trkPointLabelOpacity, True)
        Me.trkPointLabelOpacity.Size = New System.Drawing.Size(166, 27)
        Me.trkPointLabelOpacity.TabIndex = 18
        Me.trkPointLabelOpacity.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'udPointLabelAngle
        '
        Me.udPointLabelAngle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.udPointLabelAngle, "The desired label angle where 0 deg = horizontal")
        Me.udPointLabelAngle.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.udPointLabelAngle.Location = New System.Drawing.Point(312, 3)
        Me.udPointLabelAngle.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.udPointLabelAngle.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.udPointLabelAngle.Name = "udPointLabelAngle"
        Me.HelpProvider1.SetShowHelp(Me.udPointLabelAngle, True)
        Me.udPointLabelAngle.Size = New System.Drawing.Size(41, 23)
        Me.udPointLabelAngle.TabIndex = 5
        Me.udPointLabelAngle.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'trkPointOpacity
        '
        Me.trkPointOpacity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.trkPointOpacity.AutoSize = False
        Me.trkPointOpacity.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.HelpProvider1.SetHelpString(Me.trkPointOpacity, "Set the point opacity from 0 (invisible) to 100 percent (opaque).")
        Me.trkPointOpacity.Location = New System.Drawing.Point(71, 92)
        Me.trkPointOpacity.Maximum = 100
        Me.trkPointOpacity.Name = "trkPointOpacity"
        Me.HelpProvider1.SetShowHelp(Me.trkPointOpacity, True)
        Me.trkPointOpacity.Size = New System.Drawing.Size(166, 27)
        Me.trkPointOpacity.TabIndex = 6
        Me.trkPointOpacity.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'udXOffset
        '
        Me.udXOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.udXOffset, "Horizontal offset of label relative to point")
        Me.udXOffset.Location = New System.Drawing.Point(516, 3)
        Me.udXOffset.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.udXOffset.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.udXOffset.Name = "udXOffset"
        Me.HelpProvider1.SetShowHelp(Me.udXOffset, True)
        Me.udXOffset.Size = New System.Drawing.Size(35, 23)
        Me.udXOffset.TabIndex = 3
        '
        'udYOffset
        '
        Me.udYOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.udYOffset, "Vertical offset of label relative to point")
        Me.udYOffset.Location = New System.Drawing.Point(618, 3)
        Me.udYOffset.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.udYOffset.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.udYOffset.Name = "udYOffset"
        Me.HelpProvider1.SetShowHelp(Me.udYOffset, True)
        Me.udYOffset.Size = New System.Drawing.Size(35, 23)
        Me.udYOffset.TabIndex = 5
        Me.udYOffset.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'cboPointLabelOrientation
        '
        Me.cboPointLabelOrientation.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.cboPointLabelOrientation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPointLabelOrientation.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPointLabelOrientation, "Orientation of label relative to point")
        Me.cboPointLabelOrientation.Location = New System.Drawing.Point(79, 3)
        Me.cboPointLabelOrientation.Name = "cboPointLabelOrientation"
        Me.HelpProvider1.SetShowHelp(Me.cboPointLabelOrientation, True)
        Me.cboPointLabelOrientation.Size = New System.Drawing.Size(373, 23)
        Me.cboPointLabelOrientation.TabIndex = 1
        '
        'chkPointLabelShow
        '
        Me.chkPointLabelShow.AutoSize = True
        Me.tblPoints.SetColumnSpan(Me.chkPointLabelShow, 2)
        Me.HelpProvider1.SetHelpString(Me.chkPointLabelShow, "If checked, labels are displayed on the map. This is also controlled using View |" &
        " Data Labels.")
        Me.chkPointLabelShow.Location = New System.Drawing.Point(3, 156)
        Me.chkPointLabelShow.Name = "chkPointLabelShow"
        Me.HelpProvider1.SetShowHelp(Me.chkPointLabelShow, True)
        Me.chkPointLabelShow.Size = New System.Drawing.Size(123, 19)
        Me.chkPointLabelShow.TabIndex = 8
        Me.chkPointLabelShow.Text = "&Show Data Labels?"
        Me.chkPointLabelShow.UseVisualStyleBackColor = True
        '
        'udContourWidth
        '
        Me.udContourWidth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.udContourWidth, "Width (in pixels) of contour lines; 0 gives thinnest lines.")
        Me.udContourWidth.Location = New System.Drawing.Point(71, 154)
        Me.udContourWidth.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.udContourWidth.Name = "udContourWidth"
        Me.HelpProvider1.SetShowHelp(Me.udContourWidth, True)
        Me.udContourWidth.Size = New System.Drawing.Size(35, 23)
        Me.udContourWidth.TabIndex = 7
        '
        'cboPointLabelField
        '
        Me.cboPointLabelField.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.cboPointLabelField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPointLabelField.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPointLabelField, "When showing output data, this is the field to display in the label.")
        Me.cboPointLabelField.Location = New System.Drawing.Point(71, 181)
        Me.cboPointLabelField.Name = "cboPointLabelField"
        Me.HelpProvider1.SetShowHelp(Me.cboPointLabelField, True)
        Me.cboPointLabelField.Size = New System.Drawing.Size(588, 23)
        Me.cboPointLabelField.TabIndex = 10
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblInfo, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tblButtons, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Padding = New System.Windows.Forms.Padding(6)
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(704, 704)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(9, 116)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(686, 529)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tblPoints)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(678, 501)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Data Points"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tblPoints
        '
        Me.tblPoints.AutoScroll = True
        Me.tblPoints.ColumnCount = 2
        Me.tblPoints.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPoints.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPoints.Controls.Add(Me.cboPointSize, 1, 2)
        Me.tblPoints.Controls.Add(Me.Label6, 0, 2)
        Me.tblPoints.Controls.Add(Me.cboPointColor, 1, 1)
        Me.tblPoints.Controls.Add(Me.Label5, 0, 1)
        Me.tblPoints.Controls.Add(Me.Label14, 0, 7)
        Me.tblPoints.Controls.Add(Me.chkPointLabelHalo, 0, 12)
        Me.tblPoints.Controls.Add(Me.Label19, 0, 6)
        Me.tblPoints.Controls.Add(Me.cboPointLabelField, 1, 6)
        Me.tblPoints.Controls.Add(Me.cboPointLabelColor, 1, 7)
        Me.tblPoints.Controls.Add(Me.chkPointLabelBorder, 0, 13)
        Me.tblPoints.Controls.Add(Me.Label17, 0, 10)
        Me.tblPoints.Controls.Add(Me.cboPointLabelStyle, 1, 10)
        Me.tblPoints.Controls.Add(Me.trkPointLabelOpacity, 1, 11)
        Me.tblPoints.Controls.Add(Me.Label20, 0, 0)
        Me.tblPoints.Controls.Add(Me.Label21, 0, 4)
        Me.tblPoints.Controls.Add(Me.TableLayoutPanel5, 0, 8)
        Me.tblPoints.Controls.Add(Me.Label18, 0, 11)
        Me.tblPoints.Controls.Add(Me.trkPointOpacity, 1, 3)
        Me.tblPoints.Controls.Add(Me.Label25, 0, 3)
        Me.tblPoints.Controls.Add(Me.TableLayoutPanel6, 0, 9)
        Me.tblPoints.Controls.Add(Me.chkPointLabelShow, 0, 5)
        Me.tblPoints.Controls.Add(Me.chkPointLabelCollisions, 0, 15)
        Me.tblPoints.Controls.Add(Me.chkPointLabelBackground, 0, 14)
        Me.tblPoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPoints.Location = New System.Drawing.Point(3, 3)
        Me.tblPoints.Name = "tblPoints"
        Me.tblPoints.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.tblPoints.RowCount = 17
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblPoints.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblPoints.Size = New System.Drawing.Size(672, 495)
        Me.tblPoints.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 15)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "&Size:"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "&Color:"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 214)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 15)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "C&olor:"
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 185)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 15)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "&Field:"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 313)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 15)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Font &Style:"
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.AutoSize = True
        Me.tblPoints.SetColumnSpan(Me.Label20, 2)
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label20.Location = New System.Drawing.Point(267, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Padding = New System.Windows.Forms.Padding(8)
        Me.Label20.Size = New System.Drawing.Size(127, 31)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Point Symbol Style"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label21.AutoSize = True
        Me.tblPoints.SetColumnSpan(Me.Label21, 2)
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label21.Location = New System.Drawing.Point(273, 122)
        Me.Label21.Name = "Label21"
        Me.Label21.Padding = New System.Windows.Forms.Padding(8)
        Me.Label21.Size = New System.Drawing.Size(115, 31)
        Me.Label21.TabIndex = 7
        Me.Label21.Text = "Point Label Style"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 6
        Me.tblPoints.SetColumnSpan(Me.TableLayoutPanel5, 2)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.udPointLabelSize, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label16, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.udPointLabelDecimals, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label24, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.udPointLabelAngle, 5, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 239)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(656, 29)
        Me.TableLayoutPanel5.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 15)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Si&ze (pts):"
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(107, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(86, 15)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "&Decimal Digits:"
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(234, 7)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 15)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "&Angle (deg):"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 344)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(51, 15)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "Op&acity:"
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(3, 98)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(51, 15)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "Op&acity:"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 6
        Me.tblPoints.SetColumnSpan(Me.TableLayoutPanel6, 2)
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label27, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.udXOffset, 3, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label28, 4, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.udYOffset, 5, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.cboPointLabelOrientation, 1, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 274)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(656, 29)
        Me.TableLayoutPanel6.TabIndex = 14
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(3, 7)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(70, 15)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "O&rientation:"
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(458, 7)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(52, 15)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "&X Offset:"
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(557, 7)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(55, 15)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "&Y Offset::"
        '
        'chkPointLabelBackground
        '
        Me.chkPointLabelBackground.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPointLabelBackground.AutoSize = True
        Me.tblPoints.SetColumnSpan(Me.chkPointLabelBackground, 2)
        Me.chkPointLabelBackground.Location = New System.Drawing.Point(3, 421)
        Me.chkPointLabelBackground.Name = "chkPointLabelBackground"
        Me.chkPointLabelBackground.Size = New System.Drawing.Size(235, 19)
        Me.chkPointLabelBackground.TabIndex = 21
        Me.chkPointLabelBackground.Text = "Draw &White Background Behind Labels?"
        Me.chkPointLabelBackground.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tblSpatial)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(678, 501)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Spatial Grid"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tblSpatial
        '
        Me.tblSpatial.AutoScroll = True
        Me.tblSpatial.ColumnCount = 1
        Me.tblSpatial.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSpatial.Controls.Add(Me.tblGrid, 0, 0)
        Me.tblSpatial.Controls.Add(Me.chkOverrideScheme, 0, 1)
        Me.tblSpatial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSpatial.Location = New System.Drawing.Point(3, 3)
        Me.tblSpatial.Name = "tblSpatial"
        Me.tblSpatial.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.tblSpatial.RowCount = 3
        Me.tblSpatial.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSpatial.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSpatial.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblSpatial.Size = New System.Drawing.Size(672, 495)
        Me.tblSpatial.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.tblContours)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(678, 501)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Contours"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'tblContours
        '
        Me.tblContours.AutoScroll = True
        Me.tblContours.ColumnCount = 2
        Me.tblContours.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblContours.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblContours.Controls.Add(Me.Label8, 0, 4)
        Me.tblContours.Controls.Add(Me.cboContourColor, 1, 4)
        Me.tblContours.Controls.Add(Me.Label9, 0, 5)
        Me.tblContours.Controls.Add(Me.Label4, 0, 8)
        Me.tblContours.Controls.Add(Me.cboContourLabelColor, 1, 8)
        Me.tblContours.Controls.Add(Me.Label10, 0, 11)
        Me.tblContours.Controls.Add(Me.cboContourLabelStyle, 1, 11)
        Me.tblContours.Controls.Add(Me.chkContourHalo, 0, 14)
        Me.tblContours.Controls.Add(Me.chkContourBorder, 0, 15)
        Me.tblContours.Controls.Add(Me.chkContourLabelCollisions, 0, 16)
        Me.tblContours.Controls.Add(Me.Label11, 0, 12)
        Me.tblContours.Controls.Add(Me.Label12, 0, 6)
        Me.tblContours.Controls.Add(Me.trkContourOpacity, 1, 6)
        Me.tblContours.Controls.Add(Me.TableLayoutPanel1, 0, 10)
        Me.tblContours.Controls.Add(Me.Label22, 0, 2)
        Me.tblContours.Controls.Add(Me.Label23, 0, 7)
        Me.tblContours.Controls.Add(Me.chkContourSmoothing, 0, 3)
        Me.tblContours.Controls.Add(Me.trkContourLabelOpacity, 1, 12)
        Me.tblContours.Controls.Add(Me.Label29, 0, 0)
        Me.tblContours.Controls.Add(Me.TableLayoutPanel7, 0, 1)
        Me.tblContours.Controls.Add(Me.udContourWidth, 1, 5)
        Me.tblContours.Controls.Add(Me.Label32, 0, 17)
        Me.tblContours.Controls.Add(Me.chkContourBackground, 0, 13)
        Me.tblContours.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblContours.Location = New System.Drawing.Point(3, 3)
        Me.tblContours.Name = "tblContours"
        Me.tblContours.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.tblContours.RowCount = 19
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblContours.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblContours.Size = New System.Drawing.Size(672, 495)
        Me.tblContours.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 129)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 15)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "&Color:"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 158)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 15)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "&Width:"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 251)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 15)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "C&olor:"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 315)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 15)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Font &Style:"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 346)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 15)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Op&acity:"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 189)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 15)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "&Opacity:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.tblContours.SetColumnSpan(Me.TableLayoutPanel1, 2)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.udContourLabelSize, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.udContourDecimals, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 276)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(639, 29)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Si&ze (pts):"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(107, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(86, 15)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "&Decimal Digits:"
        '
        'udContourDecimals
        '
        Me.udContourDecimals.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.udContourDecimals.Location = New System.Drawing.Point(199, 3)
        Me.udContourDecimals.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.udContourDecimals.Name = "udContourDecimals"
        Me.udContourDecimals.Size = New System.Drawing.Size(29, 23)
        Me.udContourDecimals.TabIndex = 3
        Me.udContourDecimals.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label22.AutoSize = True
        Me.tblContours.SetColumnSpan(Me.Label22, 2)
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label22.Location = New System.Drawing.Point(260, 66)
        Me.Label22.Name = "Label22"
        Me.Label22.Padding = New System.Windows.Forms.Padding(8)
        Me.Label22.Size = New System.Drawing.Size(125, 31)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Contour Line Style"
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label23.AutoSize = True
        Me.tblContours.SetColumnSpan(Me.Label23, 2)
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label23.Location = New System.Drawing.Point(257, 213)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(8)
        Me.Label23.Size = New System.Drawing.Size(131, 31)
        Me.Label23.TabIndex = 10
        Me.Label23.Text = "Contour Label Style"
        '
        'trkContourLabelOpacity
        '
        Me.trkContourLabelOpacity.AutoSize = False
        Me.trkContourLabelOpacity.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.trkContourLabelOpacity.Location = New System.Drawing.Point(71, 340)
        Me.trkContourLabelOpacity.Maximum = 100
        Me.trkContourLabelOpacity.Name = "trkContourLabelOpacity"
        Me.trkContourLabelOpacity.Size = New System.Drawing.Size(166, 27)
        Me.trkContourLabelOpacity.TabIndex = 17
        Me.trkContourLabelOpacity.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label29.AutoSize = True
        Me.tblContours.SetColumnSpan(Me.Label29, 2)
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label29.Location = New System.Drawing.Point(264, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Padding = New System.Windows.Forms.Padding(8)
        Me.Label29.Size = New System.Drawing.Size(117, 31)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Contour Settings"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),
            System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.tblContours.SetColumnSpan(Me.TableLayoutPanel7, 2)
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.chkComputeContours, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtContourInterval, 2, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 34)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(639, 29)
        Me.TableLayoutPanel7.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(142, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(112, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Contour &Interval:"
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label32.AutoSize = True
        Me.tblContours.SetColumnSpan(Me.Label32, 2)
        Me.Label32.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Label32.Location = New System.Drawing.Point(3, 470)
        Me.Label32.Name = "Label32"
        Me.Label32.Padding = New System.Windows.Forms.Padding(10, 2, 0, 2)
        Me.Label32.Size = New System.Drawing.Size(622, 34)
        Me.Label32.TabIndex = 22
        Me.Label32.Text = "Note: contour labels are only visible when View | Data Labels on GIS form or Data" &
        " Points | Show Data Labels on this form is checked."
        '
        'chkContourBackground
        '
        Me.chkContourBackground.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkContourBackground.AutoSize = True
        Me.tblContours.SetColumnSpan(Me.chkContourBackground, 2)
        Me.chkContourBackground.Location = New System.Drawing.Point(3, 373)
        Me.chkContourBackground.Name = "chkContourBackground"
        Me.chkContourBackground.Size = New System.Drawing.Size(235, 19)
        Me.chkContourBackground.TabIndex = 18
        Me.chkContourBackground.Text = "Draw &White Background Behind Labels?"
        Me.chkContourBackground.UseVisualStyleBackColor = True
        '
        'frmGISOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(720, 720)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(540, 482)
        Me.Name = "frmGISOptions"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Data Display Options"
        Me.tblButtons.ResumeLayout(False)
        Me.tblButtons.PerformLayout()
        Me.tblGrid.ResumeLayout(False)
        Me.tblGrid.PerformLayout()
        CType(Me.trkGridOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.txtValueCategories, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.picColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udContourLabelSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkContourOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udPointLabelSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udPointLabelDecimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkPointLabelOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udPointLabelAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkPointOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udXOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udYOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udContourWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.tblPoints.ResumeLayout(False)
        Me.tblPoints.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.tblSpatial.ResumeLayout(False)
        Me.tblSpatial.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.tblContours.ResumeLayout(False)
        Me.tblContours.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.udContourDecimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkContourLabelOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
