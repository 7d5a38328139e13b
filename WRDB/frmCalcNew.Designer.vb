Partial Class frmCalcNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalcNew))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSaved = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboPercent = New System.Windows.Forms.ComboBox()
        Me.cboPeriod = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboPCodeIn2 = New System.Windows.Forms.ComboBox()
        Me.lblPCodeIn2 = New System.Windows.Forms.Label()
        Me.cboPCodeIn = New System.Windows.Forms.ComboBox()
        Me.lblPCodeIn = New System.Windows.Forms.Label()
        Me.cboOperation = New System.Windows.Forms.ComboBox()
        Me.cboConvert = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCalcType = New System.Windows.Forms.ComboBox()
        Me.cboCCodeOut = New System.Windows.Forms.ComboBox()
        Me.cboPCodeOut = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtThreshDev = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cboTableName = New System.Windows.Forms.ComboBox()
        Me.txtEquation = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuSaved = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCalcSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSep0 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlFilter = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlEquation = New System.Windows.Forms.TableLayoutPanel()
        Me.lblEquation = New System.Windows.Forms.Label()
        Me.pnlSine = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlAverages = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.mnuSaved.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.pnlEquation.SuspendLayout()
        Me.pnlSine.SuspendLayout()
        Me.pnlAverages.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCalc, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaved, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 524)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(623, 33)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnCancel.Location = New System.Drawing.Point(546, 2)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Size = New System.Drawing.Size(75, 29)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "   Cancel   "
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnCalc
        '
        Me.btnCalc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCalc.AutoSize = True
        Me.btnCalc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCalc.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnCalc, "Click this to begin the calculation")
        Me.btnCalc.Location = New System.Drawing.Point(466, 2)
        Me.btnCalc.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnCalc, True)
        Me.btnCalc.Size = New System.Drawing.Size(76, 29)
        Me.btnCalc.TabIndex = 3
        Me.btnCalc.Text = " &Calculate "
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Display the help manual topic associated with this tool.")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(2, 2)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(70, 29)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Relationships.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Help.png")
        '
        'btnSaved
        '
        Me.btnSaved.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSaved.AutoSize = True
        Me.btnSaved.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSaved.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnSaved, "Save or use predefined calculations")
        Me.btnSaved.Location = New System.Drawing.Point(76, 2)
        Me.btnSaved.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSaved.Name = "btnSaved"
        Me.btnSaved.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSaved, True)
        Me.btnSaved.Size = New System.Drawing.Size(92, 29)
        Me.btnSaved.TabIndex = 1
        Me.btnSaved.Text = "Saved Calcs..."
        Me.btnSaved.UseVisualStyleBackColor = True
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnJournal.AutoSize = True
        Me.btnJournal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnJournal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(436, 3)
        Me.btnJournal.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(26, 26)
        Me.btnJournal.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoEllipsis = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(2, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(623, 95)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPercent
        '
        Me.cboPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPercent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPercent.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboPercent.FormattingEnabled = True
        Me.cboPercent.Items.AddRange(New Object() {"10%", "25%", "50%", "75%", "90%"})
        Me.cboPercent.Location = New System.Drawing.Point(113, 29)
        Me.cboPercent.Margin = New System.Windows.Forms.Padding(2)
        Me.cboPercent.Name = "cboPercent"
        Me.cboPercent.Size = New System.Drawing.Size(592, 23)
        Me.cboPercent.TabIndex = 3
        '
        'cboPeriod
        '
        Me.cboPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriod.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboPeriod.FormattingEnabled = True
        Me.cboPeriod.Items.AddRange(New Object() {"1 (Diurnal)", "7 (Weekly)", "30 (Monthly)", "365 (Annual)"})
        Me.cboPeriod.Location = New System.Drawing.Point(113, 2)
        Me.cboPeriod.Margin = New System.Windows.Forms.Padding(2)
        Me.cboPeriod.Name = "cboPeriod"
        Me.cboPeriod.Size = New System.Drawing.Size(592, 23)
        Me.cboPeriod.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(38, 33)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 15)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "E&xceedance:"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label9.Location = New System.Drawing.Point(2, 6)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 15)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "         P&eriod (Days):"
        '
        'cboPCodeIn2
        '
        Me.cboPCodeIn2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCodeIn2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeIn2.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeIn2, "Only selected records having this selected PCode will be used to calculate the new" &
        " data.")
        Me.cboPCodeIn2.Location = New System.Drawing.Point(118, 56)
        Me.cboPCodeIn2.Margin = New System.Windows.Forms.Padding(2)
        Me.cboPCodeIn2.Name = "cboPCodeIn2"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeIn2, True)
        Me.cboPCodeIn2.Size = New System.Drawing.Size(503, 23)
        Me.cboPCodeIn2.Sorted = True
        Me.cboPCodeIn2.TabIndex = 5
        '
        'lblPCodeIn2
        '
        Me.lblPCodeIn2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPCodeIn2.AutoSize = True
        Me.lblPCodeIn2.Location = New System.Drawing.Point(2, 60)
        Me.lblPCodeIn2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPCodeIn2.Name = "lblPCodeIn2"
        Me.lblPCodeIn2.Size = New System.Drawing.Size(54, 15)
        Me.lblPCodeIn2.TabIndex = 4
        Me.lblPCodeIn2.Text = "P&Code 2:"
        '
        'cboPCodeIn
        '
        Me.cboPCodeIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCodeIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeIn.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeIn, "Only selected records having this selected PCode will be used to calculate the new" &
        " data.")
        Me.cboPCodeIn.Location = New System.Drawing.Point(118, 29)
        Me.cboPCodeIn.Margin = New System.Windows.Forms.Padding(2)
        Me.cboPCodeIn.Name = "cboPCodeIn"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeIn, True)
        Me.cboPCodeIn.Size = New System.Drawing.Size(503, 23)
        Me.cboPCodeIn.Sorted = True
        Me.cboPCodeIn.TabIndex = 3
        '
        'lblPCodeIn
        '
        Me.lblPCodeIn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPCodeIn.AutoSize = True
        Me.lblPCodeIn.Location = New System.Drawing.Point(2, 33)
        Me.lblPCodeIn.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPCodeIn.Name = "lblPCodeIn"
        Me.lblPCodeIn.Size = New System.Drawing.Size(45, 15)
        Me.lblPCodeIn.TabIndex = 2
        Me.lblPCodeIn.Text = "&PCode:"
        '
        'cboOperation
        '
        Me.cboOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperation.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboOperation.FormattingEnabled = True
        Me.cboOperation.Items.AddRange(New Object() {"Average (e.g., for flows)", "Total (e.g., for rainfall)"})
        Me.cboOperation.Location = New System.Drawing.Point(111, 29)
        Me.cboOperation.Margin = New System.Windows.Forms.Padding(2)
        Me.cboOperation.Name = "cboOperation"
        Me.cboOperation.Size = New System.Drawing.Size(506, 23)
        Me.cboOperation.TabIndex = 3
        '
        'cboConvert
        '
        Me.cboConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboConvert.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConvert.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboConvert.FormattingEnabled = True
        Me.cboConvert.Items.AddRange(New Object() {"Hourly to Daily", "15-Minute to Daily", "15-Minute to Hourly"})
        Me.cboConvert.Location = New System.Drawing.Point(111, 2)
        Me.cboConvert.Margin = New System.Windows.Forms.Padding(2)
        Me.cboConvert.Name = "cboConvert"
        Me.cboConvert.Size = New System.Drawing.Size(506, 23)
        Me.cboConvert.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(2, 33)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 15)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "              O&peration:"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(55, 6)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "&Convert:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(2, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "&Type of Calculation:"
        '
        'cboCalcType
        '
        Me.cboCalcType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboCalcType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalcType.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboCalcType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCalcType, "Select the type of calculation to be performed.")
        Me.cboCalcType.Items.AddRange(New Object() {"Calculate new data based on one PCode", "Calculate new data based on two PCodes", "Calculate averages or totals from smaller time-step data", "Filter short time-step data to remove unnecessary points", "Calculate sinusoidal fit"})
        Me.cboCalcType.Location = New System.Drawing.Point(118, 2)
        Me.cboCalcType.Margin = New System.Windows.Forms.Padding(2)
        Me.cboCalcType.Name = "cboCalcType"
        Me.HelpProvider1.SetShowHelp(Me.cboCalcType, True)
        Me.cboCalcType.Size = New System.Drawing.Size(503, 23)
        Me.cboCalcType.TabIndex = 1
        '
        'cboCCodeOut
        '
        Me.cboCCodeOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCodeOut.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCodeOut, "Select the CCode that will be assigned to the newly calculated data.")
        Me.cboCCodeOut.Location = New System.Drawing.Point(118, 351)
        Me.cboCCodeOut.Margin = New System.Windows.Forms.Padding(2)
        Me.cboCCodeOut.Name = "cboCCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboCCodeOut, True)
        Me.cboCCodeOut.Size = New System.Drawing.Size(503, 23)
        Me.cboCCodeOut.Sorted = True
        Me.cboCCodeOut.TabIndex = 14
        '
        'cboPCodeOut
        '
        Me.cboPCodeOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeOut.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeOut, "Select the PCode that will be assigned to the newly calculated data.")
        Me.cboPCodeOut.Location = New System.Drawing.Point(118, 324)
        Me.cboPCodeOut.Margin = New System.Windows.Forms.Padding(2)
        Me.cboPCodeOut.Name = "cboPCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeOut, True)
        Me.cboPCodeOut.Size = New System.Drawing.Size(503, 23)
        Me.cboPCodeOut.Sorted = True
        Me.cboPCodeOut.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 328)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 15)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "PCo&de:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 355)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 15)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "CC&ode:"
        '
        'txtThreshDev
        '
        Me.txtThreshDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtThreshDev, resources.GetString("txtThreshDev.HelpString"))
        Me.txtThreshDev.Location = New System.Drawing.Point(262, 2)
        Me.txtThreshDev.Margin = New System.Windows.Forms.Padding(2)
        Me.txtThreshDev.Name = "txtThreshDev"
        Me.HelpProvider1.SetShowHelp(Me.txtThreshDev, True)
        Me.txtThreshDev.Size = New System.Drawing.Size(463, 23)
        Me.txtThreshDev.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 6)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(252, 15)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Maximum &Deviation Threshold (% of average):"
        '
        'cboTableName
        '
        Me.cboTableName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableName.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableName, "Select the existing Working table that will receive the newly calculated data. You" &
        " can also create a new Working table by selecting the (New Table) item on the li" &
        "st.")
        Me.cboTableName.Location = New System.Drawing.Point(118, 398)
        Me.cboTableName.Margin = New System.Windows.Forms.Padding(2)
        Me.cboTableName.Name = "cboTableName"
        Me.HelpProvider1.SetShowHelp(Me.cboTableName, True)
        Me.cboTableName.Size = New System.Drawing.Size(503, 23)
        Me.cboTableName.Sorted = True
        Me.cboTableName.TabIndex = 17
        '
        'txtEquation
        '
        Me.txtEquation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtEquation.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.txtEquation, resources.GetString("txtEquation.HelpString"))
        Me.txtEquation.Location = New System.Drawing.Point(165, 2)
        Me.txtEquation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEquation.Multiline = True
        Me.txtEquation.Name = "txtEquation"
        Me.HelpProvider1.SetShowHelp(Me.txtEquation, True)
        Me.txtEquation.Size = New System.Drawing.Size(452, 66)
        Me.txtEquation.TabIndex = 1
        '
        'mnuSaved
        '
        Me.mnuSaved.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuSaved.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalcSelect, Me.mnuCalcSep0, Me.mnuCalcSave, Me.mnuCalcDelete, Me.mnuCalcSep1, Me.mnuCalcAll, Me.mnuCalcSep2})
        Me.mnuSaved.Name = "mnuSaved"
        Me.mnuSaved.Size = New System.Drawing.Size(165, 126)
        '
        'mnuCalcSelect
        '
        Me.mnuCalcSelect.Image = My.Resources.openfolderhs
        Me.mnuCalcSelect.Name = "mnuCalcSelect"
        Me.mnuCalcSelect.Size = New System.Drawing.Size(164, 26)
        Me.mnuCalcSelect.Text = "Select Config..."
        Me.mnuCalcSelect.ToolTipText = "Select configuration file containing saved calculations"
        '
        'mnuCalcSep0
        '
        Me.mnuCalcSep0.Name = "mnuCalcSep0"
        Me.mnuCalcSep0.Size = New System.Drawing.Size(161, 6)
        '
        'mnuCalcSave
        '
        Me.mnuCalcSave.Image = My.Resources.saveHS
        Me.mnuCalcSave.Name = "mnuCalcSave"
        Me.mnuCalcSave.Size = New System.Drawing.Size(164, 26)
        Me.mnuCalcSave.Text = "&Save..."
        Me.mnuCalcSave.ToolTipText = "Save current calculation"
        '
        'mnuCalcDelete
        '
        Me.mnuCalcDelete.Image = My.Resources.deletehs
        Me.mnuCalcDelete.Name = "mnuCalcDelete"
        Me.mnuCalcDelete.Size = New System.Drawing.Size(164, 26)
        Me.mnuCalcDelete.Text = "&Delete..."
        Me.mnuCalcDelete.ToolTipText = "Delete previously saved calculation"
        '
        'mnuCalcSep1
        '
        Me.mnuCalcSep1.Name = "mnuCalcSep1"
        Me.mnuCalcSep1.Size = New System.Drawing.Size(161, 6)
        '
        'mnuCalcAll
        '
        Me.mnuCalcAll.Image = My.Resources.Calculator
        Me.mnuCalcAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuCalcAll.Name = "mnuCalcAll"
        Me.mnuCalcAll.Size = New System.Drawing.Size(164, 26)
        Me.mnuCalcAll.Text = "&Calc All in Batch"
        Me.mnuCalcAll.ToolTipText = "Perform all calculations shown in list " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "below as a single batch operation (in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the order shown below)"
        '
        'mnuCalcSep2
        '
        Me.mnuCalcSep2.Name = "mnuCalcSep2"
        Me.mnuCalcSep2.Size = New System.Drawing.Size(161, 6)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.cboCalcType, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPCodeIn2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cboPCodeIn2, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPCodeIn, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboPCodeIn, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlFilter, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlEquation, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlSine, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlAverages, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.cboPCodeOut, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.cboCCodeOut, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.cboTableName, 1, 12)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 97)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 13
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(623, 423)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(2, 402)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 15)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "&Working Table:"
        '
        'pnlFilter
        '
        Me.pnlFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlFilter.AutoSize = True
        Me.pnlFilter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlFilter.ColumnCount = 2
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlFilter, 2)
        Me.pnlFilter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        Me.pnlFilter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlFilter.Controls.Add(Me.Label11, 0, 0)
        Me.pnlFilter.Controls.Add(Me.txtThreshDev, 1, 0)
        Me.pnlFilter.Location = New System.Drawing.Point(2, 273)
        Me.pnlFilter.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.RowCount = 1
        Me.pnlFilter.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlFilter.Size = New System.Drawing.Size(619, 27)
        Me.pnlFilter.TabIndex = 9
        Me.pnlFilter.Visible = False
        '
        'pnlEquation
        '
        Me.pnlEquation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlEquation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlEquation.ColumnCount = 2
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlEquation, 2)
        Me.pnlEquation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlEquation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlEquation.Controls.Add(Me.txtEquation, 1, 0)
        Me.pnlEquation.Controls.Add(Me.lblEquation, 0, 0)
        Me.pnlEquation.Location = New System.Drawing.Point(2, 83)
        Me.pnlEquation.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlEquation.Name = "pnlEquation"
        Me.pnlEquation.RowCount = 1
        Me.pnlEquation.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlEquation.Size = New System.Drawing.Size(619, 70)
        Me.pnlEquation.TabIndex = 6
        Me.pnlEquation.Visible = False
        '
        'lblEquation
        '
        Me.lblEquation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblEquation.AutoSize = True
        Me.lblEquation.Location = New System.Drawing.Point(2, 0)
        Me.lblEquation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEquation.Name = "lblEquation"
        Me.lblEquation.Size = New System.Drawing.Size(159, 70)
        Me.lblEquation.TabIndex = 0
        Me.lblEquation.Text = "&Equation:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(use # and $ for placeholders" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.g., 0.123 * # + 4.567 * $)"
        '
        'pnlSine
        '
        Me.pnlSine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlSine.AutoSize = True
        Me.pnlSine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlSine.ColumnCount = 2
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlSine, 2)
        Me.pnlSine.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlSine.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlSine.Controls.Add(Me.cboPercent, 1, 1)
        Me.pnlSine.Controls.Add(Me.cboPeriod, 1, 0)
        Me.pnlSine.Controls.Add(Me.Label8, 0, 1)
        Me.pnlSine.Controls.Add(Me.Label9, 0, 0)
        Me.pnlSine.Location = New System.Drawing.Point(2, 157)
        Me.pnlSine.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlSine.Name = "pnlSine"
        Me.pnlSine.RowCount = 2
        Me.pnlSine.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlSine.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlSine.Size = New System.Drawing.Size(619, 54)
        Me.pnlSine.TabIndex = 7
        Me.pnlSine.Visible = False
        '
        'pnlAverages
        '
        Me.pnlAverages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlAverages.AutoSize = True
        Me.pnlAverages.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlAverages.ColumnCount = 2
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlAverages, 2)
        Me.pnlAverages.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlAverages.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlAverages.Controls.Add(Me.Label6, 0, 0)
        Me.pnlAverages.Controls.Add(Me.Label7, 0, 1)
        Me.pnlAverages.Controls.Add(Me.cboOperation, 1, 1)
        Me.pnlAverages.Controls.Add(Me.cboConvert, 1, 0)
        Me.pnlAverages.Location = New System.Drawing.Point(2, 215)
        Me.pnlAverages.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlAverages.Name = "pnlAverages"
        Me.pnlAverages.RowCount = 2
        Me.pnlAverages.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlAverages.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlAverages.Size = New System.Drawing.Size(619, 54)
        Me.pnlAverages.TabIndex = 8
        Me.pnlAverages.Visible = False
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label5.Location = New System.Drawing.Point(201, 302)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label5.Size = New System.Drawing.Size(221, 20)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "PCode && CCode for Calculated Records"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label12.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label12, 2)
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label12.Location = New System.Drawing.Point(264, 376)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label12.Size = New System.Drawing.Size(94, 20)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Send Results To"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(627, 559)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'frmCalcNew
        '
        Me.AcceptButton = Me.btnCalc
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(639, 571)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalcNew"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculate New Data"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.mnuSaved.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.pnlEquation.ResumeLayout(False)
        Me.pnlEquation.PerformLayout()
        Me.pnlSine.ResumeLayout(False)
        Me.pnlSine.PerformLayout()
        Me.pnlAverages.ResumeLayout(False)
        Me.pnlAverages.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
