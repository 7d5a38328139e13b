<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportLSPC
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportLSPC))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CheckAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UncheckAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkFilter = New System.Windows.Forms.CheckBox()
        Me.txtThreshDev = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgStations = New System.Windows.Forms.DataGridView()
        Me.btnSelectAllSta = New System.Windows.Forms.Button()
        Me.btnSelectNoneSta = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSelectNonePCode = New System.Windows.Forms.Button()
        Me.btnSelectAllPCode = New System.Windows.Forms.Button()
        Me.dgParameters = New System.Windows.Forms.DataGridView()
        Me.lblParameterInfo = New System.Windows.Forms.Label()
        Me.btnConstant = New WRDB.Controls.SplitButton()
        Me.ContextMenuConstants = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMetricToEnglish = New System.Windows.Forms.ToolStripMenuItem()
        Me.CToFC2FToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MeterToFootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KilometerToMileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SqMeterToSqFootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CuMeterToCuFootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LiterToCuFootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LiterToGallonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.LiterSecToCFSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSToCFSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSToGPMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.KilogramToPoundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnglishToMetric = New System.Windows.Forms.ToolStripMenuItem()
        Me.CToCF2CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.FeetToMetersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MilesToKilometersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SqFeetToSqMetersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AcresToHectaresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.CuFeetToCuMetersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CuFeetToLitersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GallonsToLitersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.LitersSecToCFSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CFSToCMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPMToCMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MGDToCMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.PoundToKilogramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.CFSToMGDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MGDToCFSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.AcreInDayToCFSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AcreInDayToCMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtStart = New WRDB.Controls.DateTimePickerEx()
        Me.dtEnd = New WRDB.Controls.DateTimePickerEx()
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.tblFilter = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFiltering = New System.Windows.Forms.Label()
        Me.lblNumStations = New System.Windows.Forms.Label()
        Me.lblDates = New System.Windows.Forms.Label()
        Me.lblNumPCodes = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.dgStations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.dgParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuConstants.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.tblFilter.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckAllToolStripMenuItem, Me.UncheckAllToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(138, 48)
        '
        'CheckAllToolStripMenuItem
        '
        Me.CheckAllToolStripMenuItem.Name = "CheckAllToolStripMenuItem"
        Me.CheckAllToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.CheckAllToolStripMenuItem.Text = "Select &All"
        '
        'UncheckAllToolStripMenuItem
        '
        Me.UncheckAllToolStripMenuItem.Name = "UncheckAllToolStripMenuItem"
        Me.UncheckAllToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.UncheckAllToolStripMenuItem.Text = "Select &None"
        '
        'chkFilter
        '
        Me.chkFilter.AutoSize = True
        Me.tblFilter.SetColumnSpan(Me.chkFilter, 2)
        Me.HelpProvider1.SetHelpString(Me.chkFilter, "When checked, raw data will be filtered to reduce the amount of table space requi" & _
        "red, according to the specified threshold entered below.")
        Me.chkFilter.Location = New System.Drawing.Point(286, 179)
        Me.chkFilter.Name = "chkFilter"
        Me.HelpProvider1.SetShowHelp(Me.chkFilter, True)
        Me.chkFilter.Size = New System.Drawing.Size(203, 19)
        Me.chkFilter.TabIndex = 0
        Me.chkFilter.Text = "&Filter import data to reduce space"
        Me.chkFilter.UseVisualStyleBackColor = True
        '
        'txtThreshDev
        '
        Me.txtThreshDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtThreshDev, resources.GetString("txtThreshDev.HelpString"))
        Me.txtThreshDev.Location = New System.Drawing.Point(544, 204)
        Me.txtThreshDev.Name = "txtThreshDev"
        Me.HelpProvider1.SetShowHelp(Me.txtThreshDev, True)
        Me.txtThreshDev.Size = New System.Drawing.Size(123, 23)
        Me.txtThreshDev.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label11.Location = New System.Drawing.Point(286, 208)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(252, 15)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Maximum &Deviation Threshold (% of average):"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(967, 446)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(959, 418)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Stations"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.dgStations, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnSelectAllSta, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnSelectNoneSta, 1, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(953, 412)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'dgStations
        '
        Me.dgStations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgStations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgStations.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.dgStations, resources.GetString("dgStations.HelpString"))
        Me.dgStations.Location = New System.Drawing.Point(3, 3)
        Me.dgStations.Name = "dgStations"
        Me.TableLayoutPanel3.SetRowSpan(Me.dgStations, 3)
        Me.HelpProvider1.SetShowHelp(Me.dgStations, True)
        Me.dgStations.Size = New System.Drawing.Size(861, 406)
        Me.dgStations.TabIndex = 0
        '
        'btnSelectAllSta
        '
        Me.btnSelectAllSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAllSta.AutoSize = True
        Me.btnSelectAllSta.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSelectAllSta, "Check all items to the left.")
        Me.btnSelectAllSta.Location = New System.Drawing.Point(870, 3)
        Me.btnSelectAllSta.Name = "btnSelectAllSta"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAllSta, True)
        Me.btnSelectAllSta.Size = New System.Drawing.Size(80, 25)
        Me.btnSelectAllSta.TabIndex = 1
        Me.btnSelectAllSta.Text = "Select &All"
        Me.btnSelectAllSta.UseVisualStyleBackColor = True
        '
        'btnSelectNoneSta
        '
        Me.btnSelectNoneSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectNoneSta.AutoSize = True
        Me.btnSelectNoneSta.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSelectNoneSta, "Uncheck all items to the left.")
        Me.btnSelectNoneSta.Location = New System.Drawing.Point(870, 34)
        Me.btnSelectNoneSta.Name = "btnSelectNoneSta"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectNoneSta, True)
        Me.btnSelectNoneSta.Size = New System.Drawing.Size(80, 25)
        Me.btnSelectNoneSta.TabIndex = 2
        Me.btnSelectNoneSta.Text = "Select &None"
        Me.btnSelectNoneSta.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(959, 413)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Parameters"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.btnSelectNonePCode, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.btnSelectAllPCode, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.dgParameters, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblParameterInfo, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.btnConstant, 1, 2)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(953, 407)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'btnSelectNonePCode
        '
        Me.btnSelectNonePCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectNonePCode.AutoSize = True
        Me.btnSelectNonePCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSelectNonePCode, "Uncheck all items to the left.")
        Me.btnSelectNonePCode.Location = New System.Drawing.Point(858, 34)
        Me.btnSelectNonePCode.Name = "btnSelectNonePCode"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectNonePCode, True)
        Me.btnSelectNonePCode.Size = New System.Drawing.Size(92, 25)
        Me.btnSelectNonePCode.TabIndex = 2
        Me.btnSelectNonePCode.Text = "Select &None"
        Me.btnSelectNonePCode.UseVisualStyleBackColor = True
        '
        'btnSelectAllPCode
        '
        Me.btnSelectAllPCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAllPCode.AutoSize = True
        Me.btnSelectAllPCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSelectAllPCode, "Check all items to the left.")
        Me.btnSelectAllPCode.Location = New System.Drawing.Point(858, 3)
        Me.btnSelectAllPCode.Name = "btnSelectAllPCode"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAllPCode, True)
        Me.btnSelectAllPCode.Size = New System.Drawing.Size(92, 25)
        Me.btnSelectAllPCode.TabIndex = 1
        Me.btnSelectAllPCode.Text = "Select &All"
        Me.btnSelectAllPCode.UseVisualStyleBackColor = True
        '
        'dgParameters
        '
        Me.dgParameters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgParameters.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgParameters, resources.GetString("dgParameters.HelpString"))
        Me.dgParameters.Location = New System.Drawing.Point(3, 3)
        Me.dgParameters.Name = "dgParameters"
        Me.TableLayoutPanel5.SetRowSpan(Me.dgParameters, 3)
        Me.HelpProvider1.SetShowHelp(Me.dgParameters, True)
        Me.dgParameters.Size = New System.Drawing.Size(849, 380)
        Me.dgParameters.TabIndex = 0
        '
        'lblParameterInfo
        '
        Me.lblParameterInfo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblParameterInfo.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblParameterInfo, "This is descriptive text associated with the selected LSPC parameter.")
        Me.lblParameterInfo.Location = New System.Drawing.Point(3, 389)
        Me.lblParameterInfo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblParameterInfo.Name = "lblParameterInfo"
        Me.HelpProvider1.SetShowHelp(Me.lblParameterInfo, True)
        Me.lblParameterInfo.Size = New System.Drawing.Size(41, 15)
        Me.lblParameterInfo.TabIndex = 4
        Me.lblParameterInfo.Text = "Label3"
        '
        'btnConstant
        '
        Me.btnConstant.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConstant.AutoSize = True
        Me.btnConstant.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnConstant.ContextMenuStrip = Me.ContextMenuConstants
        Me.HelpProvider1.SetHelpString(Me.btnConstant, "When a Multiplier cell is active, this button appears and can be used to insert p" & _
        "redefined multipliers.")
        Me.btnConstant.Location = New System.Drawing.Point(858, 65)
        Me.btnConstant.Name = "btnConstant"
        Me.HelpProvider1.SetShowHelp(Me.btnConstant, True)
        Me.btnConstant.Size = New System.Drawing.Size(92, 25)
        Me.btnConstant.SplitMenu = Nothing
        Me.btnConstant.SplitMenuStrip = Me.ContextMenuConstants
        Me.btnConstant.TabIndex = 3
        Me.btnConstant.Text = "&Constant..."
        Me.btnConstant.UseVisualStyleBackColor = True
        Me.btnConstant.Visible = False
        '
        'ContextMenuConstants
        '
        Me.ContextMenuConstants.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMetricToEnglish, Me.mnuEnglishToMetric, Me.mnuOther})
        Me.ContextMenuConstants.Name = "ContextMenuConstants"
        Me.ContextMenuConstants.ShowImageMargin = False
        Me.ContextMenuConstants.Size = New System.Drawing.Size(139, 70)
        '
        'mnuMetricToEnglish
        '
        Me.mnuMetricToEnglish.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CToFC2FToolStripMenuItem, Me.ToolStripSeparator1, Me.MeterToFootToolStripMenuItem, Me.KilometerToMileToolStripMenuItem, Me.ToolStripMenuItem1, Me.SqMeterToSqFootToolStripMenuItem, Me.ToolStripMenuItem5, Me.ToolStripMenuItem2, Me.CuMeterToCuFootToolStripMenuItem, Me.LiterToCuFootToolStripMenuItem, Me.LiterToGallonToolStripMenuItem, Me.ToolStripMenuItem3, Me.LiterSecToCFSToolStripMenuItem, Me.CMSToCFSToolStripMenuItem, Me.CMSToGPMToolStripMenuItem, Me.ToolStripMenuItem6, Me.ToolStripMenuItem4, Me.KilogramToPoundToolStripMenuItem})
        Me.mnuMetricToEnglish.Name = "mnuMetricToEnglish"
        Me.mnuMetricToEnglish.Size = New System.Drawing.Size(138, 22)
        Me.mnuMetricToEnglish.Text = "&Metric to English"
        '
        'CToFC2FToolStripMenuItem
        '
        Me.CToFC2FToolStripMenuItem.Name = "CToFC2FToolStripMenuItem"
        Me.CToFC2FToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CToFC2FToolStripMenuItem.Text = "°C to °F"
        Me.CToFC2FToolStripMenuItem.ToolTipText = "C2F"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(185, 6)
        '
        'MeterToFootToolStripMenuItem
        '
        Me.MeterToFootToolStripMenuItem.Name = "MeterToFootToolStripMenuItem"
        Me.MeterToFootToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.MeterToFootToolStripMenuItem.Text = "Meter to Foot"
        Me.MeterToFootToolStripMenuItem.ToolTipText = "3.2808"
        '
        'KilometerToMileToolStripMenuItem
        '
        Me.KilometerToMileToolStripMenuItem.Name = "KilometerToMileToolStripMenuItem"
        Me.KilometerToMileToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.KilometerToMileToolStripMenuItem.Text = "Kilometer to Mile"
        Me.KilometerToMileToolStripMenuItem.ToolTipText = "0.6214"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(185, 6)
        '
        'SqMeterToSqFootToolStripMenuItem
        '
        Me.SqMeterToSqFootToolStripMenuItem.Name = "SqMeterToSqFootToolStripMenuItem"
        Me.SqMeterToSqFootToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.SqMeterToSqFootToolStripMenuItem.Text = "Sq. Meter to Sq. Foot"
        Me.SqMeterToSqFootToolStripMenuItem.ToolTipText = "10.7639"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(188, 22)
        Me.ToolStripMenuItem5.Text = "Hectares to Acres"
        Me.ToolStripMenuItem5.ToolTipText = "2.4710"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(185, 6)
        '
        'CuMeterToCuFootToolStripMenuItem
        '
        Me.CuMeterToCuFootToolStripMenuItem.Name = "CuMeterToCuFootToolStripMenuItem"
        Me.CuMeterToCuFootToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CuMeterToCuFootToolStripMenuItem.Text = "Cu. Meter to Cu. Foot"
        Me.CuMeterToCuFootToolStripMenuItem.ToolTipText = "35.3145"
        '
        'LiterToCuFootToolStripMenuItem
        '
        Me.LiterToCuFootToolStripMenuItem.Name = "LiterToCuFootToolStripMenuItem"
        Me.LiterToCuFootToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.LiterToCuFootToolStripMenuItem.Text = "Liter to Cu. Foot"
        Me.LiterToCuFootToolStripMenuItem.ToolTipText = "0.0353"
        '
        'LiterToGallonToolStripMenuItem
        '
        Me.LiterToGallonToolStripMenuItem.Name = "LiterToGallonToolStripMenuItem"
        Me.LiterToGallonToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.LiterToGallonToolStripMenuItem.Text = "Liter to Gallon"
        Me.LiterToGallonToolStripMenuItem.ToolTipText = "0.2642"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(185, 6)
        '
        'LiterSecToCFSToolStripMenuItem
        '
        Me.LiterSecToCFSToolStripMenuItem.Name = "LiterSecToCFSToolStripMenuItem"
        Me.LiterSecToCFSToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.LiterSecToCFSToolStripMenuItem.Text = "Liter/Sec to CFS"
        Me.LiterSecToCFSToolStripMenuItem.ToolTipText = "0.035315"
        '
        'CMSToCFSToolStripMenuItem
        '
        Me.CMSToCFSToolStripMenuItem.Name = "CMSToCFSToolStripMenuItem"
        Me.CMSToCFSToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CMSToCFSToolStripMenuItem.Text = "CMS to CFS"
        Me.CMSToCFSToolStripMenuItem.ToolTipText = "35.3145"
        '
        'CMSToGPMToolStripMenuItem
        '
        Me.CMSToGPMToolStripMenuItem.Name = "CMSToGPMToolStripMenuItem"
        Me.CMSToGPMToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CMSToGPMToolStripMenuItem.Text = "CMS to GPM"
        Me.CMSToGPMToolStripMenuItem.ToolTipText = "15850.3"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(188, 22)
        Me.ToolStripMenuItem6.Text = "CMS to MGD"
        Me.ToolStripMenuItem6.ToolTipText = "22.8245"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(185, 6)
        '
        'KilogramToPoundToolStripMenuItem
        '
        Me.KilogramToPoundToolStripMenuItem.Name = "KilogramToPoundToolStripMenuItem"
        Me.KilogramToPoundToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.KilogramToPoundToolStripMenuItem.Text = "Kilogram to Pound"
        Me.KilogramToPoundToolStripMenuItem.ToolTipText = "2.2046"
        '
        'mnuEnglishToMetric
        '
        Me.mnuEnglishToMetric.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CToCF2CToolStripMenuItem, Me.ToolStripMenuItem7, Me.FeetToMetersToolStripMenuItem, Me.MilesToKilometersToolStripMenuItem, Me.ToolStripMenuItem8, Me.SqFeetToSqMetersToolStripMenuItem, Me.AcresToHectaresToolStripMenuItem, Me.ToolStripMenuItem9, Me.CuFeetToCuMetersToolStripMenuItem, Me.CuFeetToLitersToolStripMenuItem, Me.GallonsToLitersToolStripMenuItem, Me.ToolStripMenuItem10, Me.LitersSecToCFSToolStripMenuItem, Me.CFSToCMSToolStripMenuItem, Me.GPMToCMSToolStripMenuItem, Me.MGDToCMSToolStripMenuItem, Me.ToolStripMenuItem11, Me.PoundToKilogramToolStripMenuItem})
        Me.mnuEnglishToMetric.Name = "mnuEnglishToMetric"
        Me.mnuEnglishToMetric.Size = New System.Drawing.Size(138, 22)
        Me.mnuEnglishToMetric.Text = "&English to Metric"
        '
        'CToCF2CToolStripMenuItem
        '
        Me.CToCF2CToolStripMenuItem.Name = "CToCF2CToolStripMenuItem"
        Me.CToCF2CToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CToCF2CToolStripMenuItem.Text = "°F to °C"
        Me.CToCF2CToolStripMenuItem.ToolTipText = "F2C"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(188, 6)
        '
        'FeetToMetersToolStripMenuItem
        '
        Me.FeetToMetersToolStripMenuItem.Name = "FeetToMetersToolStripMenuItem"
        Me.FeetToMetersToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.FeetToMetersToolStripMenuItem.Text = "Feet to Meters"
        Me.FeetToMetersToolStripMenuItem.ToolTipText = "0.3048"
        '
        'MilesToKilometersToolStripMenuItem
        '
        Me.MilesToKilometersToolStripMenuItem.Name = "MilesToKilometersToolStripMenuItem"
        Me.MilesToKilometersToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MilesToKilometersToolStripMenuItem.Text = "Miles to Kilometers"
        Me.MilesToKilometersToolStripMenuItem.ToolTipText = "1.6092"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(188, 6)
        '
        'SqFeetToSqMetersToolStripMenuItem
        '
        Me.SqFeetToSqMetersToolStripMenuItem.Name = "SqFeetToSqMetersToolStripMenuItem"
        Me.SqFeetToSqMetersToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SqFeetToSqMetersToolStripMenuItem.Text = "Sq. Feet to Sq. Meters"
        Me.SqFeetToSqMetersToolStripMenuItem.ToolTipText = "0.0929"
        '
        'AcresToHectaresToolStripMenuItem
        '
        Me.AcresToHectaresToolStripMenuItem.Name = "AcresToHectaresToolStripMenuItem"
        Me.AcresToHectaresToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.AcresToHectaresToolStripMenuItem.Text = "Acres to Hectares"
        Me.AcresToHectaresToolStripMenuItem.ToolTipText = "0.4047"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(188, 6)
        '
        'CuFeetToCuMetersToolStripMenuItem
        '
        Me.CuFeetToCuMetersToolStripMenuItem.Name = "CuFeetToCuMetersToolStripMenuItem"
        Me.CuFeetToCuMetersToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CuFeetToCuMetersToolStripMenuItem.Text = "Cu. Feet to Cu. Meters"
        Me.CuFeetToCuMetersToolStripMenuItem.ToolTipText = "0.02832"
        '
        'CuFeetToLitersToolStripMenuItem
        '
        Me.CuFeetToLitersToolStripMenuItem.Name = "CuFeetToLitersToolStripMenuItem"
        Me.CuFeetToLitersToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CuFeetToLitersToolStripMenuItem.Text = "Cu. Feet to Liters"
        Me.CuFeetToLitersToolStripMenuItem.ToolTipText = "28.32"
        '
        'GallonsToLitersToolStripMenuItem
        '
        Me.GallonsToLitersToolStripMenuItem.Name = "GallonsToLitersToolStripMenuItem"
        Me.GallonsToLitersToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.GallonsToLitersToolStripMenuItem.Text = "Gallons to Liters"
        Me.GallonsToLitersToolStripMenuItem.ToolTipText = "3.785"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(188, 6)
        '
        'LitersSecToCFSToolStripMenuItem
        '
        Me.LitersSecToCFSToolStripMenuItem.Name = "LitersSecToCFSToolStripMenuItem"
        Me.LitersSecToCFSToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.LitersSecToCFSToolStripMenuItem.Text = "CFS to Liters/Sec."
        Me.LitersSecToCFSToolStripMenuItem.ToolTipText = "28.317"
        '
        'CFSToCMSToolStripMenuItem
        '
        Me.CFSToCMSToolStripMenuItem.Name = "CFSToCMSToolStripMenuItem"
        Me.CFSToCMSToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CFSToCMSToolStripMenuItem.Text = "CFS to CMS"
        Me.CFSToCMSToolStripMenuItem.ToolTipText = "0.02832"
        '
        'GPMToCMSToolStripMenuItem
        '
        Me.GPMToCMSToolStripMenuItem.Name = "GPMToCMSToolStripMenuItem"
        Me.GPMToCMSToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.GPMToCMSToolStripMenuItem.Text = "GPM to CMS"
        Me.GPMToCMSToolStripMenuItem.ToolTipText = "0.0000631"
        '
        'MGDToCMSToolStripMenuItem
        '
        Me.MGDToCMSToolStripMenuItem.Name = "MGDToCMSToolStripMenuItem"
        Me.MGDToCMSToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MGDToCMSToolStripMenuItem.Text = "MGD to CMS"
        Me.MGDToCMSToolStripMenuItem.ToolTipText = "0.04381"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(188, 6)
        '
        'PoundToKilogramToolStripMenuItem
        '
        Me.PoundToKilogramToolStripMenuItem.Name = "PoundToKilogramToolStripMenuItem"
        Me.PoundToKilogramToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.PoundToKilogramToolStripMenuItem.Text = "Pound to Kilogram"
        Me.PoundToKilogramToolStripMenuItem.ToolTipText = "0.4536"
        '
        'mnuOther
        '
        Me.mnuOther.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CFSToMGDToolStripMenuItem, Me.MGDToCFSToolStripMenuItem, Me.ToolStripMenuItem12, Me.AcreInDayToCFSToolStripMenuItem, Me.AcreInDayToCMSToolStripMenuItem})
        Me.mnuOther.Name = "mnuOther"
        Me.mnuOther.Size = New System.Drawing.Size(138, 22)
        Me.mnuOther.Text = "&Other"
        '
        'CFSToMGDToolStripMenuItem
        '
        Me.CFSToMGDToolStripMenuItem.Name = "CFSToMGDToolStripMenuItem"
        Me.CFSToMGDToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.CFSToMGDToolStripMenuItem.Text = "CFS to MGD"
        Me.CFSToMGDToolStripMenuItem.ToolTipText = "0.6463"
        '
        'MGDToCFSToolStripMenuItem
        '
        Me.MGDToCFSToolStripMenuItem.Name = "MGDToCFSToolStripMenuItem"
        Me.MGDToCFSToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.MGDToCFSToolStripMenuItem.Text = "MGD to CFS"
        Me.MGDToCFSToolStripMenuItem.ToolTipText = "1.5472"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(177, 6)
        '
        'AcreInDayToCFSToolStripMenuItem
        '
        Me.AcreInDayToCFSToolStripMenuItem.Name = "AcreInDayToCFSToolStripMenuItem"
        Me.AcreInDayToCFSToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AcreInDayToCFSToolStripMenuItem.Text = "Acre-In/Day to CFS"
        Me.AcreInDayToCFSToolStripMenuItem.ToolTipText = "0.0420"
        '
        'AcreInDayToCMSToolStripMenuItem
        '
        Me.AcreInDayToCMSToolStripMenuItem.Name = "AcreInDayToCMSToolStripMenuItem"
        Me.AcreInDayToCMSToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AcreInDayToCMSToolStripMenuItem.Text = "Acre-In/Day to CMS"
        Me.AcreInDayToCMSToolStripMenuItem.ToolTipText = "0.00119"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(959, 413)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Dates"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 4
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.dtStart, 2, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.dtEnd, 2, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.lnkSelectAll, 1, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label1, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label2, 1, 2)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 5
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(953, 407)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'dtStart
        '
        Me.dtStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtStart.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.dtStart, "Enter the range of dates for which you want to import the data. This setting is p" & _
        "ersistent between import sessions.")
        Me.dtStart.Location = New System.Drawing.Point(412, 164)
        Me.dtStart.Name = "dtStart"
        Me.HelpProvider1.SetShowHelp(Me.dtStart, True)
        Me.dtStart.Size = New System.Drawing.Size(224, 23)
        Me.dtStart.TabIndex = 1
        '
        'dtEnd
        '
        Me.dtEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtEnd.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.dtEnd, "Enter the range of dates for which you want to import the data. This setting is p" & _
        "ersistent between import sessions.")
        Me.dtEnd.Location = New System.Drawing.Point(412, 193)
        Me.dtEnd.Name = "dtEnd"
        Me.HelpProvider1.SetShowHelp(Me.dtEnd, True)
        Me.dtEnd.Size = New System.Drawing.Size(224, 23)
        Me.dtEnd.TabIndex = 3
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkSelectAll.AutoSize = True
        Me.TableLayoutPanel6.SetColumnSpan(Me.lnkSelectAll, 2)
        Me.HelpProvider1.SetHelpString(Me.lnkSelectAll, "Click this to reset the start and end dates to import all data.")
        Me.lnkSelectAll.Location = New System.Drawing.Point(316, 219)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Padding = New System.Windows.Forms.Padding(6)
        Me.HelpProvider1.SetShowHelp(Me.lnkSelectAll, True)
        Me.lnkSelectAll.Size = New System.Drawing.Size(96, 27)
        Me.lnkSelectAll.TabIndex = 4
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select all dates"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(316, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Start at 0:00 on:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(316, 197)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "End at 23:59 on:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.tblFilter)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(959, 413)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Data Filtering"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'tblFilter
        '
        Me.tblFilter.ColumnCount = 4
        Me.tblFilter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblFilter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblFilter.Controls.Add(Me.chkFilter, 1, 1)
        Me.tblFilter.Controls.Add(Me.txtThreshDev, 2, 2)
        Me.tblFilter.Controls.Add(Me.Label11, 1, 2)
        Me.tblFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblFilter.Location = New System.Drawing.Point(3, 3)
        Me.tblFilter.Name = "tblFilter"
        Me.tblFilter.RowCount = 4
        Me.tblFilter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblFilter.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFilter.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFilter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblFilter.Size = New System.Drawing.Size(953, 407)
        Me.tblFilter.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(973, 517)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 455)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(967, 59)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnJournal.AutoSize = True
        Me.btnJournal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(820, 18)
        Me.btnJournal.Name = "btnJournal"
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(22, 22)
        Me.btnJournal.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.AutoSize = True
        Me.OK_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OK_Button.Location = New System.Drawing.Point(848, 17)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(57, 25)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "    OK    "
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.AutoSize = True
        Me.Cancel_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(911, 17)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(53, 25)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "Cancel"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.lblFiltering, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lblNumStations, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblDates, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblNumPCodes, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(343, 53)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'lblFiltering
        '
        Me.lblFiltering.AutoSize = True
        Me.lblFiltering.Location = New System.Drawing.Point(134, 36)
        Me.lblFiltering.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFiltering.Name = "lblFiltering"
        Me.lblFiltering.Size = New System.Drawing.Size(73, 15)
        Me.lblFiltering.TabIndex = 4
        Me.lblFiltering.Text = "Filtering: Off"
        '
        'lblNumStations
        '
        Me.lblNumStations.AutoSize = True
        Me.lblNumStations.Location = New System.Drawing.Point(3, 17)
        Me.lblNumStations.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblNumStations.Name = "lblNumStations"
        Me.lblNumStations.Size = New System.Drawing.Size(108, 15)
        Me.lblNumStations.TabIndex = 1
        Me.lblNumStations.Text = "Stations Selected: 0"
        '
        'lblDates
        '
        Me.lblDates.AutoSize = True
        Me.lblDates.Location = New System.Drawing.Point(134, 17)
        Me.lblDates.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblDates.Name = "lblDates"
        Me.lblDates.Size = New System.Drawing.Size(206, 15)
        Me.lblDates.TabIndex = 2
        Me.lblDates.Text = "Date Range: 01/01/2222 to 12/12/2222"
        '
        'lblNumPCodes
        '
        Me.lblNumPCodes.AutoSize = True
        Me.lblNumPCodes.Location = New System.Drawing.Point(3, 36)
        Me.lblNumPCodes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblNumPCodes.Name = "lblNumPCodes"
        Me.lblNumPCodes.Size = New System.Drawing.Size(125, 15)
        Me.lblNumPCodes.TabIndex = 3
        Me.lblNumPCodes.Text = "Parameters Selected: 0"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label3.Location = New System.Drawing.Point(106, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Current Import Settings"
        '
        'frmImportLSPC
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(989, 533)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(651, 371)
        Me.Name = "frmImportLSPC"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import from LSPC/EFDC Input/Output Files"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.dgStations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.dgParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuConstants.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.tblFilter.ResumeLayout(False)
        Me.tblFilter.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkFilter As System.Windows.Forms.CheckBox
    Friend WithEvents txtThreshDev As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CheckAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UncheckAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dgStations As System.Windows.Forms.DataGridView
    Friend WithEvents dgParameters As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents dtEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblFiltering As System.Windows.Forms.Label
    Friend WithEvents lblDates As System.Windows.Forms.Label
    Friend WithEvents lblNumPCodes As System.Windows.Forms.Label
    Friend WithEvents lblNumStations As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSelectAllSta As System.Windows.Forms.Button
    Friend WithEvents btnSelectNoneSta As System.Windows.Forms.Button
    Friend WithEvents btnSelectAllPCode As System.Windows.Forms.Button
    Friend WithEvents btnSelectNonePCode As System.Windows.Forms.Button
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents lblParameterInfo As Label
    Friend WithEvents btnConstant As WRDB.Controls.SplitButton
    Friend WithEvents ContextMenuConstants As ContextMenuStrip
    Friend WithEvents mnuMetricToEnglish As ToolStripMenuItem
    Friend WithEvents CToFC2FToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents MeterToFootToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KilometerToMileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents SqMeterToSqFootToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents CuMeterToCuFootToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LiterToCuFootToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LiterToGallonToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents LiterSecToCFSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CMSToCFSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CMSToGPMToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
    Friend WithEvents KilogramToPoundToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuEnglishToMetric As ToolStripMenuItem
    Friend WithEvents CToCF2CToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuOther As ToolStripMenuItem
    Friend WithEvents CFSToMGDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MGDToCFSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents tblFilter As TableLayoutPanel
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripSeparator
    Friend WithEvents FeetToMetersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MilesToKilometersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripSeparator
    Friend WithEvents SqFeetToSqMetersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AcresToHectaresToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripSeparator
    Friend WithEvents CuFeetToCuMetersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CuFeetToLitersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GallonsToLitersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As ToolStripSeparator
    Friend WithEvents LitersSecToCFSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CFSToCMSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GPMToCMSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MGDToCMSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripSeparator
    Friend WithEvents PoundToKilogramToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As ToolStripSeparator
    Friend WithEvents AcreInDayToCFSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AcreInDayToCMSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents Cancel_Button As Button
End Class
