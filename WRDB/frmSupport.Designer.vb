Partial Class frmSupport
    Inherits Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupport))
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboStationGrpFilter = New System.Windows.Forms.ComboBox()
        Me.lblNumRecSta = New System.Windows.Forms.Label()
        Me.chkStationDropdown = New System.Windows.Forms.CheckBox()
        Me.btnGIS = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgStations = New System.Windows.Forms.DataGridView()
        Me.lnkConvertLatLong = New System.Windows.Forms.LinkLabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboPCodeGrpFilter = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgPCodes = New System.Windows.Forms.DataGridView()
        Me.lblNumRecPCode = New System.Windows.Forms.Label()
        Me.chkPCodeDropDown = New System.Windows.Forms.CheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNumRecBranch = New System.Windows.Forms.Label()
        Me.dgBranches = New System.Windows.Forms.DataGridView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgConvGrp = New System.Windows.Forms.DataGridView()
        Me.dgPCodeGrp = New System.Windows.Forms.DataGridView()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cboConvGrp = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboPCodeGrp = New System.Windows.Forms.ComboBox()
        Me.dgStaGrp = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboStationGrp = New System.Windows.Forms.ComboBox()
        Me.lblNumRecGroup = New System.Windows.Forms.Label()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnBuild = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNumRecValid = New System.Windows.Forms.Label()
        Me.cboValidate = New System.Windows.Forms.ComboBox()
        Me.dgValidate = New System.Windows.Forms.DataGridView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cboRegGroup = New System.Windows.Forms.ComboBox()
        Me.dgCriteria = New System.Windows.Forms.DataGridView()
        Me.lblNumRecCriteria = New System.Windows.Forms.Label()
        Me.chkCriteriaDropDown = New System.Windows.Forms.CheckBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgTracking = New System.Windows.Forms.DataGridView()
        Me.btnSync = New System.Windows.Forms.Button()
        Me.btnGroups = New System.Windows.Forms.Button()
        Me.lblNumRecTracking = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboTableGroup = New System.Windows.Forms.ComboBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cboTableName = New System.Windows.Forms.ComboBox()
        Me.dgJournal = New System.Windows.Forms.DataGridView()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cboJournalType = New System.Windows.Forms.ComboBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cboJournalDisplay = New System.Windows.Forms.ComboBox()
        Me.lblNumRecJournal = New System.Windows.Forms.Label()
        Me.btnDeleteJournal = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnCheck = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.dgStations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.dgPCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.dgBranches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgConvGrp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPCodeGrp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgStaGrp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.dgValidate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgCriteria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.dgTracking, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.dgJournal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.tabMain, 9)
        Me.tabMain.Controls.Add(Me.TabPage1)
        Me.tabMain.Controls.Add(Me.TabPage2)
        Me.tabMain.Controls.Add(Me.TabPage6)
        Me.tabMain.Controls.Add(Me.TabPage3)
        Me.tabMain.Controls.Add(Me.TabPage9)
        Me.tabMain.Controls.Add(Me.TabPage4)
        Me.tabMain.Controls.Add(Me.TabPage8)
        Me.tabMain.Controls.Add(Me.TabPage5)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.tabMain, "Select which Support table you want to view or edit.")
        Me.tabMain.HotTrack = True
        Me.tabMain.Location = New System.Drawing.Point(3, 3)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.tabMain, True)
        Me.tabMain.Size = New System.Drawing.Size(731, 369)
        Me.tabMain.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel9)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage1.Size = New System.Drawing.Size(723, 341)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Stations"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 6
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.Controls.Add(Me.cboStationGrpFilter, 1, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.lblNumRecSta, 5, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.chkStationDropdown, 2, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.btnGIS, 4, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.dgStations, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.lnkConvertLatLong, 3, 1)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 3
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(713, 331)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'cboStationGrpFilter
        '
        Me.cboStationGrpFilter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboStationGrpFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStationGrpFilter.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboStationGrpFilter, "If you have defined station groups, you can select the station group name here to" & " filter the table such that only stations in the selected group appear in the gr" & "id above.")
        Me.cboStationGrpFilter.Location = New System.Drawing.Point(92, 302)
        Me.cboStationGrpFilter.Name = "cboStationGrpFilter"
        Me.HelpProvider1.SetShowHelp(Me.cboStationGrpFilter, True)
        Me.cboStationGrpFilter.Size = New System.Drawing.Size(157, 23)
        Me.cboStationGrpFilter.TabIndex = 3
        '
        'lblNumRecSta
        '
        Me.lblNumRecSta.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNumRecSta.AutoSize = True
        Me.lblNumRecSta.Location = New System.Drawing.Point(651, 306)
        Me.lblNumRecSta.Name = "lblNumRecSta"
        Me.lblNumRecSta.Size = New System.Drawing.Size(59, 15)
        Me.lblNumRecSta.TabIndex = 6
        Me.lblNumRecSta.Text = "?? records"
        '
        'chkStationDropdown
        '
        Me.chkStationDropdown.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStationDropdown.AutoSize = True
        Me.TableLayoutPanel9.SetColumnSpan(Me.chkStationDropdown, 2)
        Me.HelpProvider1.SetHelpString(Me.chkStationDropdown, resources.GetString("chkStationDropdown.HelpString"))
        Me.chkStationDropdown.Location = New System.Drawing.Point(255, 304)
        Me.chkStationDropdown.Name = "chkStationDropdown"
        Me.HelpProvider1.SetShowHelp(Me.chkStationDropdown, True)
        Me.chkStationDropdown.Size = New System.Drawing.Size(141, 19)
        Me.chkStationDropdown.TabIndex = 4
        Me.chkStationDropdown.Text = "&Show drop-down lists"
        Me.chkStationDropdown.UseVisualStyleBackColor = True
        '
        'btnGIS
        '
        Me.btnGIS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGIS.AutoSize = True
        Me.btnGIS.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnGIS, "Open the GIS form and display all stations by type")
        Me.btnGIS.Image = My.Resources.Resources.SearchWebHS
        Me.btnGIS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGIS.Location = New System.Drawing.Point(507, 299)
        Me.btnGIS.Name = "btnGIS"
        Me.btnGIS.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnGIS, True)
        Me.btnGIS.Size = New System.Drawing.Size(138, 29)
        Me.btnGIS.TabIndex = 5
        Me.btnGIS.Text = "     Show on &GIS Map..."
        Me.btnGIS.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 306)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Station &Group:"
        '
        'dgStations
        '
        Me.dgStations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgStations.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgStations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel9.SetColumnSpan(Me.dgStations, 6)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgStations.DefaultCellStyle = DataGridViewCellStyle2
        Me.HelpProvider1.SetHelpString(Me.dgStations, resources.GetString("dgStations.HelpString"))
        Me.dgStations.Location = New System.Drawing.Point(3, 3)
        Me.dgStations.Name = "dgStations"
        Me.dgStations.RowHeadersWidth = 51
        Me.dgStations.ShowCellToolTips = False
        Me.HelpProvider1.SetShowHelp(Me.dgStations, True)
        Me.dgStations.Size = New System.Drawing.Size(707, 269)
        Me.dgStations.TabIndex = 0
        '
        'lnkConvertLatLong
        '
        Me.lnkConvertLatLong.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkConvertLatLong.AutoSize = True
        Me.TableLayoutPanel9.SetColumnSpan(Me.lnkConvertLatLong, 3)
        Me.lnkConvertLatLong.Location = New System.Drawing.Point(578, 275)
        Me.lnkConvertLatLong.Name = "lnkConvertLatLong"
        Me.lnkConvertLatLong.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lnkConvertLatLong.Size = New System.Drawing.Size(132, 21)
        Me.lnkConvertLatLong.TabIndex = 1
        Me.lnkConvertLatLong.TabStop = True
        Me.lnkConvertLatLong.Text = "Convert Lat/Long (F4)..."
        Me.ToolTip1.SetToolTip(Me.lnkConvertLatLong, "Click this link to display the coordinate conversion form to calculate decimal lat" & "itude/longitude values from D/M/S lat/long or UTM coordinates")
        Me.lnkConvertLatLong.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage2.Size = New System.Drawing.Size(723, 341)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "PCodes"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.cboPCodeGrpFilter, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.dgPCodes, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblNumRecPCode, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPCodeDropDown, 2, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(713, 331)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'cboPCodeGrpFilter
        '
        Me.cboPCodeGrpFilter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboPCodeGrpFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeGrpFilter.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeGrpFilter, "If you have defined PCode groups, you can select the PCode group name here to fil" & "ter the table such that only parameters in the selected group appear in the grid" & " above.")
        Me.cboPCodeGrpFilter.Location = New System.Drawing.Point(90, 304)
        Me.cboPCodeGrpFilter.Name = "cboPCodeGrpFilter"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeGrpFilter, True)
        Me.cboPCodeGrpFilter.Size = New System.Drawing.Size(157, 23)
        Me.cboPCodeGrpFilter.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 308)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "PCode &Group:"
        '
        'dgPCodes
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPCodes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgPCodes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel3.SetColumnSpan(Me.dgPCodes, 4)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgPCodes.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgPCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgPCodes, resources.GetString("dgPCodes.HelpString"))
        Me.dgPCodes.Location = New System.Drawing.Point(3, 3)
        Me.dgPCodes.Name = "dgPCodes"
        Me.dgPCodes.RowHeadersWidth = 51
        Me.HelpProvider1.SetShowHelp(Me.dgPCodes, True)
        Me.dgPCodes.Size = New System.Drawing.Size(707, 295)
        Me.dgPCodes.TabIndex = 0
        '
        'lblNumRecPCode
        '
        Me.lblNumRecPCode.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumRecPCode.AutoSize = True
        Me.lblNumRecPCode.Location = New System.Drawing.Point(651, 308)
        Me.lblNumRecPCode.Name = "lblNumRecPCode"
        Me.lblNumRecPCode.Size = New System.Drawing.Size(59, 15)
        Me.lblNumRecPCode.TabIndex = 4
        Me.lblNumRecPCode.Text = "?? records"
        '
        'chkPCodeDropDown
        '
        Me.chkPCodeDropDown.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPCodeDropDown.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkPCodeDropDown, resources.GetString("chkPCodeDropDown.HelpString"))
        Me.chkPCodeDropDown.Location = New System.Drawing.Point(253, 306)
        Me.chkPCodeDropDown.Name = "chkPCodeDropDown"
        Me.HelpProvider1.SetShowHelp(Me.chkPCodeDropDown, True)
        Me.chkPCodeDropDown.Size = New System.Drawing.Size(141, 19)
        Me.chkPCodeDropDown.TabIndex = 3
        Me.chkPCodeDropDown.Text = "&Show drop-down lists"
        Me.chkPCodeDropDown.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage6.Size = New System.Drawing.Size(723, 341)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Branches"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblNumRecBranch, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.dgBranches, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(713, 331)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lblNumRecBranch
        '
        Me.lblNumRecBranch.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumRecBranch.AutoSize = True
        Me.lblNumRecBranch.Location = New System.Drawing.Point(651, 316)
        Me.lblNumRecBranch.Name = "lblNumRecBranch"
        Me.lblNumRecBranch.Size = New System.Drawing.Size(59, 15)
        Me.lblNumRecBranch.TabIndex = 1
        Me.lblNumRecBranch.Text = "?? records"
        '
        'dgBranches
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgBranches.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgBranches.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgBranches.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgBranches.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgBranches, resources.GetString("dgBranches.HelpString"))
        Me.dgBranches.Location = New System.Drawing.Point(3, 3)
        Me.dgBranches.Name = "dgBranches"
        Me.dgBranches.RowHeadersWidth = 51
        Me.HelpProvider1.SetShowHelp(Me.dgBranches, True)
        Me.dgBranches.Size = New System.Drawing.Size(707, 310)
        Me.dgBranches.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage3.Size = New System.Drawing.Size(723, 341)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Groups"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.Controls.Add(Me.dgConvGrp, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.dgPCodeGrp, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox4, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox3, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.dgStaGrp, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblNumRecGroup, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel10, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(713, 331)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'dgConvGrp
        '
        Me.dgConvGrp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgConvGrp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgConvGrp, resources.GetString("dgConvGrp.HelpString"))
        Me.dgConvGrp.Location = New System.Drawing.Point(477, 53)
        Me.dgConvGrp.Name = "dgConvGrp"
        Me.dgConvGrp.RowHeadersVisible = False
        Me.dgConvGrp.RowHeadersWidth = 51
        Me.HelpProvider1.SetShowHelp(Me.dgConvGrp, True)
        Me.dgConvGrp.Size = New System.Drawing.Size(233, 234)
        Me.dgConvGrp.TabIndex = 5
        '
        'dgPCodeGrp
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPCodeGrp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgPCodeGrp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgPCodeGrp.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgPCodeGrp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgPCodeGrp, resources.GetString("dgPCodeGrp.HelpString"))
        Me.dgPCodeGrp.Location = New System.Drawing.Point(240, 53)
        Me.dgPCodeGrp.Name = "dgPCodeGrp"
        Me.dgPCodeGrp.RowHeadersWidth = 51
        Me.HelpProvider1.SetShowHelp(Me.dgPCodeGrp, True)
        Me.dgPCodeGrp.Size = New System.Drawing.Size(231, 234)
        Me.dgPCodeGrp.TabIndex = 4
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cboConvGrp)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(477, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(233, 44)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "&Conversion Group"
        '
        'cboConvGrp
        '
        Me.cboConvGrp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboConvGrp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConvGrp.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboConvGrp, "Use this dropdown list to select the group name; the table below will be filtered" & " to only show entries belonging to that group.")
        Me.cboConvGrp.Location = New System.Drawing.Point(3, 19)
        Me.cboConvGrp.Name = "cboConvGrp"
        Me.HelpProvider1.SetShowHelp(Me.cboConvGrp, True)
        Me.cboConvGrp.Size = New System.Drawing.Size(227, 23)
        Me.cboConvGrp.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboPCodeGrp)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(240, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(231, 44)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "&PCode Group"
        '
        'cboPCodeGrp
        '
        Me.cboPCodeGrp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboPCodeGrp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeGrp.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeGrp, "Use this dropdown list to select the group name; the table below will be filtered" & " to only show entries belonging to that group.")
        Me.cboPCodeGrp.Location = New System.Drawing.Point(3, 19)
        Me.cboPCodeGrp.Name = "cboPCodeGrp"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeGrp, True)
        Me.cboPCodeGrp.Size = New System.Drawing.Size(225, 23)
        Me.cboPCodeGrp.TabIndex = 0
        '
        'dgStaGrp
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgStaGrp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgStaGrp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgStaGrp.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgStaGrp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgStaGrp, resources.GetString("dgStaGrp.HelpString"))
        Me.dgStaGrp.Location = New System.Drawing.Point(3, 53)
        Me.dgStaGrp.Name = "dgStaGrp"
        Me.dgStaGrp.RowHeadersWidth = 51
        Me.HelpProvider1.SetShowHelp(Me.dgStaGrp, True)
        Me.dgStaGrp.Size = New System.Drawing.Size(231, 234)
        Me.dgStaGrp.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboStationGrp)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(231, 44)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "&Station Group"
        '
        'cboStationGrp
        '
        Me.cboStationGrp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboStationGrp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStationGrp.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboStationGrp, "Use this dropdown list to select the group name; the table below will be filtered" & " to only show entries belonging to that group.")
        Me.cboStationGrp.Location = New System.Drawing.Point(3, 19)
        Me.cboStationGrp.Name = "cboStationGrp"
        Me.HelpProvider1.SetShowHelp(Me.cboStationGrp, True)
        Me.cboStationGrp.Size = New System.Drawing.Size(225, 23)
        Me.cboStationGrp.TabIndex = 0
        '
        'lblNumRecGroup
        '
        Me.lblNumRecGroup.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumRecGroup.AutoSize = True
        Me.lblNumRecGroup.Location = New System.Drawing.Point(651, 303)
        Me.lblNumRecGroup.Name = "lblNumRecGroup"
        Me.lblNumRecGroup.Size = New System.Drawing.Size(59, 15)
        Me.lblNumRecGroup.TabIndex = 7
        Me.lblNumRecGroup.Text = "?? records"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.AutoSize = True
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel2.SetColumnSpan(Me.TableLayoutPanel10, 2)
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.btnRename, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.btnBuild, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.btnPaste, 2, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 293)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(263, 35)
        Me.TableLayoutPanel10.TabIndex = 6
        '
        'btnRename
        '
        Me.btnRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRename.AutoSize = True
        Me.btnRename.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnRename, "You are prompted to enter the new name you want to use for the selected group; it" & " must be unique.")
        Me.btnRename.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRename.ImageIndex = 6
        Me.btnRename.ImageList = Me.ImageList1
        Me.btnRename.Location = New System.Drawing.Point(93, 3)
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnRename, True)
        Me.btnRename.Size = New System.Drawing.Size(88, 29)
        Me.btnRename.TabIndex = 1
        Me.btnRename.Text = "     &Rename..."
        Me.ToolTip1.SetToolTip(Me.btnRename, "Rename selected group")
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
        Me.ImageList1.Images.SetKeyName(4, "CheckGrammarHS.png")
        Me.ImageList1.Images.SetKeyName(5, "ImportXMLHS.png")
        Me.ImageList1.Images.SetKeyName(6, "RenameFolderHS.png")
        '
        'btnBuild
        '
        Me.btnBuild.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBuild.AutoSize = True
        Me.btnBuild.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBuild.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnBuild, resources.GetString("btnBuild.HelpString"))
        Me.btnBuild.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuild.ImageIndex = 2
        Me.btnBuild.ImageList = Me.ImageList1
        Me.btnBuild.Location = New System.Drawing.Point(3, 3)
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnBuild, True)
        Me.btnBuild.Size = New System.Drawing.Size(84, 29)
        Me.btnBuild.TabIndex = 0
        Me.btnBuild.Text = "     &Build...    "
        Me.ToolTip1.SetToolTip(Me.btnBuild, "Build groups")
        Me.btnBuild.UseVisualStyleBackColor = True
        '
        'btnPaste
        '
        Me.btnPaste.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPaste.AutoSize = True
        Me.btnPaste.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnPaste.Image = My.Resources.Resources.PasteHS
        Me.btnPaste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPaste.Location = New System.Drawing.Point(187, 3)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Padding = New System.Windows.Forms.Padding(2)
        Me.btnPaste.Size = New System.Drawing.Size(73, 29)
        Me.btnPaste.TabIndex = 2
        Me.btnPaste.Text = "     &Paste..."
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage9.Location = New System.Drawing.Point(4, 24)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage9.Size = New System.Drawing.Size(723, 341)
        Me.TabPage9.TabIndex = 4
        Me.TabPage9.Text = "Validation"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblNumRecValid, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cboValidate, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.dgValidate, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(713, 331)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'lblNumRecValid
        '
        Me.lblNumRecValid.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumRecValid.AutoSize = True
        Me.lblNumRecValid.Location = New System.Drawing.Point(651, 316)
        Me.lblNumRecValid.Name = "lblNumRecValid"
        Me.lblNumRecValid.Size = New System.Drawing.Size(59, 15)
        Me.lblNumRecValid.TabIndex = 2
        Me.lblNumRecValid.Text = "?? records"
        '
        'cboValidate
        '
        Me.cboValidate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboValidate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboValidate.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboValidate, resources.GetString("cboValidate.HelpString"))
        Me.cboValidate.Items.AddRange(New Object() {"CCodes - Compositing codes associated with data records", "RCodes - Result codes associated with data records", "SCodes - Statistical codes associated with data records", "LCodes - Location codes associated with data records", "QCodes - Quality codes associated with Working tables, imported files, and data records", "Agencies - Valid agencies associated with Station IDs and data records", "FIPS Codes - Standard numeric codes associated with states and counties for Stations", "Station Types - Types of stations", "Basin Names - Names of major basins in which stations reside", "Water Body Types - Types of water bodies at which stations are located", "Eco Regions - Ecological regions in which stations reside", "Plan Regions - Planning regions in which stations reside", "PCode Qualifiers - Additional Qualifying information about parameter code", "Units - Units associated with data record or PCode", "Sample Type - Type of sample collected or tested ", "Test Type - Type of laboratory or field test used", "Site Type - Type of site where station is located"})
        Me.cboValidate.Location = New System.Drawing.Point(3, 3)
        Me.cboValidate.MaxDropDownItems = 20
        Me.cboValidate.Name = "cboValidate"
        Me.HelpProvider1.SetShowHelp(Me.cboValidate, True)
        Me.cboValidate.Size = New System.Drawing.Size(707, 23)
        Me.cboValidate.TabIndex = 0
        '
        'dgValidate
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgValidate.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgValidate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgValidate.DefaultCellStyle = DataGridViewCellStyle19
        Me.dgValidate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgValidate, resources.GetString("dgValidate.HelpString"))
        Me.dgValidate.Location = New System.Drawing.Point(3, 32)
        Me.dgValidate.Name = "dgValidate"
        Me.dgValidate.RowHeadersWidth = 51
        Me.HelpProvider1.SetShowHelp(Me.dgValidate, True)
        Me.dgValidate.Size = New System.Drawing.Size(707, 281)
        Me.dgValidate.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage4.Size = New System.Drawing.Size(723, 341)
        Me.TabPage4.TabIndex = 5
        Me.TabPage4.Text = "Criteria"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.Controls.Add(Me.GroupBox5, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.dgCriteria, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lblNumRecCriteria, 1, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.chkCriteriaDropDown, 0, 2)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 3
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(713, 331)
        Me.TableLayoutPanel7.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.SetColumnSpan(Me.GroupBox5, 2)
        Me.GroupBox5.Controls.Add(Me.cboRegGroup)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(707, 45)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "&Regulatory Group"
        '
        'cboRegGroup
        '
        Me.cboRegGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboRegGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegGroup.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboRegGroup, "Use this dropdown list to select the group name; the table below will be filtered" & " to only show entries belonging to that group.")
        Me.cboRegGroup.Location = New System.Drawing.Point(3, 19)
        Me.cboRegGroup.Name = "cboRegGroup"
        Me.HelpProvider1.SetShowHelp(Me.cboRegGroup, True)
        Me.cboRegGroup.Size = New System.Drawing.Size(701, 23)
        Me.cboRegGroup.TabIndex = 0
        '
        'dgCriteria
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgCriteria.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.dgCriteria.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel7.SetColumnSpan(Me.dgCriteria, 2)
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgCriteria.DefaultCellStyle = DataGridViewCellStyle22
        Me.dgCriteria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgCriteria, resources.GetString("dgCriteria.HelpString"))
        Me.dgCriteria.Location = New System.Drawing.Point(3, 54)
        Me.dgCriteria.Name = "dgCriteria"
        Me.dgCriteria.RowHeadersWidth = 51
        Me.dgCriteria.ShowCellToolTips = False
        Me.HelpProvider1.SetShowHelp(Me.dgCriteria, True)
        Me.dgCriteria.Size = New System.Drawing.Size(707, 244)
        Me.dgCriteria.TabIndex = 1
        '
        'lblNumRecCriteria
        '
        Me.lblNumRecCriteria.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumRecCriteria.AutoSize = True
        Me.lblNumRecCriteria.Location = New System.Drawing.Point(651, 308)
        Me.lblNumRecCriteria.Name = "lblNumRecCriteria"
        Me.lblNumRecCriteria.Size = New System.Drawing.Size(59, 15)
        Me.lblNumRecCriteria.TabIndex = 3
        Me.lblNumRecCriteria.Text = "?? records"
        '
        'chkCriteriaDropDown
        '
        Me.chkCriteriaDropDown.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCriteriaDropDown.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkCriteriaDropDown, resources.GetString("chkCriteriaDropDown.HelpString"))
        Me.chkCriteriaDropDown.Location = New System.Drawing.Point(3, 306)
        Me.chkCriteriaDropDown.Name = "chkCriteriaDropDown"
        Me.HelpProvider1.SetShowHelp(Me.chkCriteriaDropDown, True)
        Me.chkCriteriaDropDown.Size = New System.Drawing.Size(241, 19)
        Me.chkCriteriaDropDown.TabIndex = 2
        Me.chkCriteriaDropDown.Text = "&Show drop-down lists for validated fields"
        Me.chkCriteriaDropDown.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage8.Location = New System.Drawing.Point(4, 24)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage8.Size = New System.Drawing.Size(723, 341)
        Me.TabPage8.TabIndex = 6
        Me.TabPage8.Text = "Tracking"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.dgTracking, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.btnSync, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.btnGroups, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.lblNumRecTracking, 2, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(713, 331)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'dgTracking
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTracking.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.dgTracking.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel6.SetColumnSpan(Me.dgTracking, 3)
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgTracking.DefaultCellStyle = DataGridViewCellStyle24
        Me.dgTracking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgTracking, resources.GetString("dgTracking.HelpString"))
        Me.dgTracking.Location = New System.Drawing.Point(3, 54)
        Me.dgTracking.Name = "dgTracking"
        Me.dgTracking.RowHeadersWidth = 51
        Me.HelpProvider1.SetShowHelp(Me.dgTracking, True)
        Me.dgTracking.Size = New System.Drawing.Size(707, 239)
        Me.dgTracking.TabIndex = 1
        '
        'btnSync
        '
        Me.btnSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSync.AutoSize = True
        Me.btnSync.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSync.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnSync, resources.GetString("btnSync.HelpString"))
        Me.btnSync.Location = New System.Drawing.Point(107, 299)
        Me.btnSync.Name = "btnSync"
        Me.btnSync.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSync, True)
        Me.btnSync.Size = New System.Drawing.Size(91, 29)
        Me.btnSync.TabIndex = 3
        Me.btnSync.Text = "&Sync Tables..."
        Me.btnSync.UseVisualStyleBackColor = True
        '
        'btnGroups
        '
        Me.btnGroups.AutoSize = True
        Me.btnGroups.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnGroups.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnGroups, "Open the Build Support Groups form that makes it easy to assign Working tables to" & " table groups")
        Me.btnGroups.Location = New System.Drawing.Point(3, 299)
        Me.btnGroups.Name = "btnGroups"
        Me.btnGroups.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnGroups, True)
        Me.btnGroups.Size = New System.Drawing.Size(98, 29)
        Me.btnGroups.TabIndex = 2
        Me.btnGroups.Text = "Build &Groups..."
        Me.btnGroups.UseVisualStyleBackColor = True
        '
        'lblNumRecTracking
        '
        Me.lblNumRecTracking.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumRecTracking.AutoSize = True
        Me.lblNumRecTracking.Location = New System.Drawing.Point(651, 306)
        Me.lblNumRecTracking.Name = "lblNumRecTracking"
        Me.lblNumRecTracking.Size = New System.Drawing.Size(59, 15)
        Me.lblNumRecTracking.TabIndex = 4
        Me.lblNumRecTracking.Text = "?? records"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.SetColumnSpan(Me.GroupBox1, 3)
        Me.GroupBox1.Controls.Add(Me.cboTableGroup)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(707, 45)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "&Table Group:"
        '
        'cboTableGroup
        '
        Me.cboTableGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboTableGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableGroup.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableGroup, "Select from this list the table group to be displayed (or all Working tables).")
        Me.cboTableGroup.Items.AddRange(New Object() {"All Table Groups"})
        Me.cboTableGroup.Location = New System.Drawing.Point(3, 19)
        Me.cboTableGroup.Name = "cboTableGroup"
        Me.HelpProvider1.SetShowHelp(Me.cboTableGroup, True)
        Me.cboTableGroup.Size = New System.Drawing.Size(701, 23)
        Me.cboTableGroup.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel8)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage5.Size = New System.Drawing.Size(723, 341)
        Me.TabPage5.TabIndex = 7
        Me.TabPage5.Text = "Journal"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.GroupBox6, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.dgJournal, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.GroupBox7, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.GroupBox8, 2, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.lblNumRecJournal, 2, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.btnDeleteJournal, 1, 2)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 3
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(713, 331)
        Me.TableLayoutPanel8.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.cboTableName)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(341, 45)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "&Table Name:"
        '
        'cboTableName
        '
        Me.cboTableName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboTableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableName.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableName, "Use this dropdown list to select the table name; the table below will be filtered" & " to only show entries associated with that table.")
        Me.cboTableName.Location = New System.Drawing.Point(3, 19)
        Me.cboTableName.Name = "cboTableName"
        Me.HelpProvider1.SetShowHelp(Me.cboTableName, True)
        Me.cboTableName.Size = New System.Drawing.Size(335, 23)
        Me.cboTableName.TabIndex = 0
        '
        'dgJournal
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgJournal.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.dgJournal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel8.SetColumnSpan(Me.dgJournal, 3)
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgJournal.DefaultCellStyle = DataGridViewCellStyle26
        Me.dgJournal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgJournal, "This is all the data (or the filtered subset of the data) in the Journal table. T" & "his table contains information about each operation for Working, Master, and Sup" & "port tables.")
        Me.dgJournal.Location = New System.Drawing.Point(3, 54)
        Me.dgJournal.Name = "dgJournal"
        Me.dgJournal.RowHeadersWidth = 51
        Me.dgJournal.ShowCellToolTips = False
        Me.HelpProvider1.SetShowHelp(Me.dgJournal, True)
        Me.dgJournal.Size = New System.Drawing.Size(707, 243)
        Me.dgJournal.TabIndex = 3
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.cboJournalType)
        Me.GroupBox7.Location = New System.Drawing.Point(350, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(230, 45)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "&Journal Entry Type:"
        '
        'cboJournalType
        '
        Me.cboJournalType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboJournalType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJournalType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboJournalType, "Select what type of journal entries you want to see; that filter will be applied.")
        Me.cboJournalType.Location = New System.Drawing.Point(3, 19)
        Me.cboJournalType.Name = "cboJournalType"
        Me.HelpProvider1.SetShowHelp(Me.cboJournalType, True)
        Me.cboJournalType.Size = New System.Drawing.Size(224, 23)
        Me.cboJournalType.TabIndex = 0
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.cboJournalDisplay)
        Me.GroupBox8.Location = New System.Drawing.Point(586, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(124, 45)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "&Display:"
        '
        'cboJournalDisplay
        '
        Me.cboJournalDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboJournalDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJournalDisplay.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboJournalDisplay, "Select how much of journal entries you want to see; that filter will be applied.")
        Me.cboJournalDisplay.Items.AddRange(New Object() {"Today", "Prior Week", "Prior Month", "All"})
        Me.cboJournalDisplay.Location = New System.Drawing.Point(3, 19)
        Me.cboJournalDisplay.Name = "cboJournalDisplay"
        Me.HelpProvider1.SetShowHelp(Me.cboJournalDisplay, True)
        Me.cboJournalDisplay.Size = New System.Drawing.Size(118, 23)
        Me.cboJournalDisplay.TabIndex = 0
        '
        'lblNumRecJournal
        '
        Me.lblNumRecJournal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumRecJournal.AutoSize = True
        Me.lblNumRecJournal.Location = New System.Drawing.Point(651, 308)
        Me.lblNumRecJournal.Name = "lblNumRecJournal"
        Me.lblNumRecJournal.Size = New System.Drawing.Size(59, 15)
        Me.lblNumRecJournal.TabIndex = 5
        Me.lblNumRecJournal.Text = "?? records"
        '
        'btnDeleteJournal
        '
        Me.btnDeleteJournal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDeleteJournal.AutoSize = True
        Me.btnDeleteJournal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnDeleteJournal, "Delete records from prior to a specified year to reduce the table size")
        Me.btnDeleteJournal.Image = CType(resources.GetObject("btnDeleteJournal.Image"), System.Drawing.Image)
        Me.btnDeleteJournal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteJournal.Location = New System.Drawing.Point(484, 303)
        Me.btnDeleteJournal.Name = "btnDeleteJournal"
        Me.HelpProvider1.SetShowHelp(Me.btnDeleteJournal, True)
        Me.btnDeleteJournal.Size = New System.Drawing.Size(96, 25)
        Me.btnDeleteJournal.TabIndex = 4
        Me.btnDeleteJournal.Text = "     Delete &Old..."
        Me.btnDeleteJournal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteJournal.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(666, 378)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(2)
        Me.btnClose.Size = New System.Drawing.Size(68, 29)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "   Close   "
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilter.AutoSize = True
        Me.btnFilter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFilter.BackColor = System.Drawing.Color.Transparent
        Me.btnFilter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnFilter, "Filter data in the browser to show a subset of the data in the currently shown ta" & "ble.")
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFilter.ImageIndex = 1
        Me.btnFilter.ImageList = Me.ImageList1
        Me.btnFilter.Location = New System.Drawing.Point(159, 378)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnFilter, True)
        Me.btnFilter.Size = New System.Drawing.Size(71, 29)
        Me.btnFilter.TabIndex = 3
        Me.btnFilter.Text = "     F&ilter..."
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'btnFind
        '
        Me.btnFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFind.AutoSize = True
        Me.btnFind.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFind.BackColor = System.Drawing.Color.Transparent
        Me.btnFind.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnFind, "This will find")
        Me.btnFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFind.ImageIndex = 0
        Me.btnFind.ImageList = Me.ImageList1
        Me.btnFind.Location = New System.Drawing.Point(79, 378)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnFind, True)
        Me.btnFind.Size = New System.Drawing.Size(74, 29)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "     &Find...  "
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.AutoSize = True
        Me.btnApply.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnApply.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.HelpProvider1.SetHelpString(Me.btnApply, "This will apply your edits and update the Support tables in the project's database" & ".")
        Me.btnApply.Location = New System.Drawing.Point(596, 378)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnApply, True)
        Me.btnApply.Size = New System.Drawing.Size(64, 29)
        Me.btnApply.TabIndex = 7
        Me.btnApply.Text = "  &Apply  "
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Click this button to display context-sensitive help from the online user's guide")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(3, 378)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(70, 29)
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnCheck
        '
        Me.btnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCheck.AutoSize = True
        Me.btnCheck.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCheck.BackColor = System.Drawing.Color.Transparent
        Me.btnCheck.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnCheck, "Check referential integrity of Support tables and offer to add missing validation" & " items")
        Me.btnCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheck.ImageIndex = 4
        Me.btnCheck.ImageList = Me.ImageList1
        Me.btnCheck.Location = New System.Drawing.Point(236, 378)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnCheck, True)
        Me.btnCheck.Size = New System.Drawing.Size(78, 29)
        Me.btnCheck.TabIndex = 4
        Me.btnCheck.Text = "     &Check..."
        Me.btnCheck.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImport.AutoSize = True
        Me.btnImport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnImport.BackColor = System.Drawing.Color.Transparent
        Me.btnImport.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnImport, "Click here to browse to a file to be imported into one or more Support tables. Al" & "l edits made so far will be saved first.")
        Me.btnImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImport.ImageKey = "ImportXMLHS.png"
        Me.btnImport.ImageList = Me.ImageList1
        Me.btnImport.Location = New System.Drawing.Point(320, 378)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnImport, True)
        Me.btnImport.Size = New System.Drawing.Size(81, 29)
        Me.btnImport.TabIndex = 5
        Me.btnImport.Text = "     &Import..."
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnJournal.AutoSize = True
        Me.btnJournal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(568, 381)
        Me.btnJournal.Name = "btnJournal"
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(22, 22)
        Me.btnJournal.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.tabMain, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnApply, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnImport, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFind, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCheck, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFilter, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(737, 410)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'frmSupport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(749, 422)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(656, 369)
        Me.Name = "frmSupport"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Support Table Browser"
        Me.tabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        CType(Me.dgStations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.dgPCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.dgBranches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.dgConvGrp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPCodeGrp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgStaGrp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.dgValidate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.dgCriteria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        CType(Me.dgTracking, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.dgJournal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
