Partial Class frmImportScheduled
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportScheduled))
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tblHydrolynx = New System.Windows.Forms.TableLayoutPanel()
        Me.btnMappingHydrolynx = New System.Windows.Forms.Button()
        Me.lblPswdHydrolynx = New System.Windows.Forms.Label()
        Me.txtMappingHydrolynx = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPswdHydrolynx = New System.Windows.Forms.TextBox()
        Me.btnBuildHydrolynx = New System.Windows.Forms.Button()
        Me.txtUserNameHydrolynx = New System.Windows.Forms.TextBox()
        Me.lblUserNameHydrolynx = New System.Windows.Forms.Label()
        Me.chkResampleHydrolynx = New System.Windows.Forms.CheckBox()
        Me.cboResampleHydrolynx = New System.Windows.Forms.ComboBox()
        Me.lblImportFrom = New System.Windows.Forms.Label()
        Me.cboImportFrom = New System.Windows.Forms.ComboBox()
        Me.lblServerNameHydrolynx = New System.Windows.Forms.Label()
        Me.txtServerNameHydrolynx = New System.Windows.Forms.TextBox()
        Me.lblFolderHydrolynx = New System.Windows.Forms.Label()
        Me.txtFolderHydrolynx = New System.Windows.Forms.TextBox()
        Me.btnFolderHydrolynx = New System.Windows.Forms.Button()
        Me.chkMissingHydrolynx = New System.Windows.Forms.CheckBox()
        Me.tblAquarius = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtServerAquarius = New System.Windows.Forms.TextBox()
        Me.txtResampleAquarius = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtUserNameAquarius = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPswdAquarius = New System.Windows.Forms.TextBox()
        Me.txtMappingAquarius = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnBuildAquarius = New System.Windows.Forms.Button()
        Me.btnMappingAquarius = New System.Windows.Forms.Button()
        Me.cboAPI = New System.Windows.Forms.ComboBox()
        Me.lblResampleAquarius = New System.Windows.Forms.Label()
        Me.btnTestAquarius = New System.Windows.Forms.Button()
        Me.chkResampleAquarius = New System.Windows.Forms.CheckBox()
        Me.tblSCADA = New System.Windows.Forms.TableLayoutPanel()
        Me.cboDatabaseType = New System.Windows.Forms.ComboBox()
        Me.lblDatabaseType = New System.Windows.Forms.Label()
        Me.lblDatabaseName = New System.Windows.Forms.Label()
        Me.lblServerSCADA = New System.Windows.Forms.Label()
        Me.txtServerSCADA = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPswdSCADA = New System.Windows.Forms.Label()
        Me.cboTableSCADA = New System.Windows.Forms.ComboBox()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.txtMappingSCADA = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnMappingSCADA = New System.Windows.Forms.Button()
        Me.btnBuildSCADA = New System.Windows.Forms.Button()
        Me.btnTestSCADA = New System.Windows.Forms.Button()
        Me.lblUserNameSCADA = New System.Windows.Forms.Label()
        Me.txtUserNameSCADA = New System.Windows.Forms.TextBox()
        Me.txtPswdSCADA = New System.Windows.Forms.TextBox()
        Me.chkWindowsSecurity = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreZeros = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblProjectDest = New System.Windows.Forms.Label()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tblFile = New System.Windows.Forms.TableLayoutPanel()
        Me.btnBuild = New System.Windows.Forms.Button()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.btnHeader = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tblNumLastLines = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNumLastLines = New System.Windows.Forms.Label()
        Me.txtNumLastLines = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMinMaxDays = New System.Windows.Forms.Label()
        Me.txtMinDays = New System.Windows.Forms.TextBox()
        Me.txtMaxDays = New System.Windows.Forms.TextBox()
        Me.chkDateRange = New System.Windows.Forms.CheckBox()
        Me.dtFirstDate = New System.Windows.Forms.DateTimePicker()
        Me.dtLastDate = New System.Windows.Forms.DateTimePicker()
        Me.chkActiveConnection = New System.Windows.Forms.CheckBox()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.cboTimeOption = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnRunSelected = New System.Windows.Forms.Button()
        Me.cboConnectionName = New System.Windows.Forms.ComboBox()
        Me.cboProjectDest = New System.Windows.Forms.ComboBox()
        Me.cboTableDest = New System.Windows.Forms.ComboBox()
        Me.chkActivate = New System.Windows.Forms.CheckBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lblTableDest = New System.Windows.Forms.Label()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblConnectionType = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.tblMain.SuspendLayout()
        Me.tblHydrolynx.SuspendLayout()
        Me.tblAquarius.SuspendLayout()
        Me.tblSCADA.SuspendLayout()
        Me.tblFile.SuspendLayout()
        Me.tblNumLastLines.SuspendLayout()
        CType(Me.txtNumLastLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblMain
        '
        Me.tblMain.AutoScroll = True
        Me.tblMain.AutoSize = True
        Me.tblMain.ColumnCount = 6
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.tblMain.Controls.Add(Me.btnLoad, 4, 11)
        Me.tblMain.Controls.Add(Me.tblHydrolynx, 0, 5)
        Me.tblMain.Controls.Add(Me.tblAquarius, 0, 7)
        Me.tblMain.Controls.Add(Me.tblSCADA, 0, 6)
        Me.tblMain.Controls.Add(Me.Label1, 0, 0)
        Me.tblMain.Controls.Add(Me.lblProjectDest, 0, 3)
        Me.tblMain.Controls.Add(Me.btnRun, 0, 12)
        Me.tblMain.Controls.Add(Me.Label2, 0, 1)
        Me.tblMain.Controls.Add(Me.btnNew, 4, 1)
        Me.tblMain.Controls.Add(Me.btnCancel, 5, 12)
        Me.tblMain.Controls.Add(Me.btnOK, 4, 12)
        Me.tblMain.Controls.Add(Me.tblFile, 0, 4)
        Me.tblMain.Controls.Add(Me.TableLayoutPanel1, 0, 9)
        Me.tblMain.Controls.Add(Me.btnSave, 5, 11)
        Me.tblMain.Controls.Add(Me.btnRunSelected, 1, 12)
        Me.tblMain.Controls.Add(Me.cboConnectionName, 1, 1)
        Me.tblMain.Controls.Add(Me.cboProjectDest, 1, 3)
        Me.tblMain.Controls.Add(Me.cboTableDest, 4, 3)
        Me.tblMain.Controls.Add(Me.chkActivate, 0, 11)
        Me.tblMain.Controls.Add(Me.btnHelp, 3, 12)
        Me.tblMain.Controls.Add(Me.lblTableDest, 3, 3)
        Me.tblMain.Controls.Add(Me.lblProgress, 2, 12)
        Me.tblMain.Controls.Add(Me.Label6, 0, 2)
        Me.tblMain.Controls.Add(Me.btnDelete, 5, 1)
        Me.tblMain.Controls.Add(Me.lblConnectionType, 3, 1)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(8, 8)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.Padding = New System.Windows.Forms.Padding(0, 0, 12, 0)
        Me.tblMain.RowCount = 13
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.Size = New System.Drawing.Size(807, 715)
        Me.tblMain.TabIndex = 0
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoad.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnLoad, resources.GetString("btnLoad.HelpString"))
        Me.btnLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad.ImageIndex = 1
        Me.btnLoad.ImageList = Me.ImageList1
        Me.btnLoad.Location = New System.Drawing.Point(633, 1084)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnLoad, True)
        Me.btnLoad.Size = New System.Drawing.Size(68, 27)
        Me.btnLoad.TabIndex = 17
        Me.btnLoad.Text = "&Load..."
        Me.btnLoad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Help.png")
        Me.ImageList1.Images.SetKeyName(1, "openHS.png")
        Me.ImageList1.Images.SetKeyName(2, "saveHS.png")
        Me.ImageList1.Images.SetKeyName(3, "PropertiesHS.png")
        Me.ImageList1.Images.SetKeyName(4, "PushpinHS.png")
        '
        'tblHydrolynx
        '
        Me.tblHydrolynx.AutoSize = True
        Me.tblHydrolynx.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblHydrolynx.BackColor = System.Drawing.SystemColors.Control
        Me.tblHydrolynx.ColumnCount = 7
        Me.tblMain.SetColumnSpan(Me.tblHydrolynx, 6)
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHydrolynx.Controls.Add(Me.btnMappingHydrolynx, 6, 4)
        Me.tblHydrolynx.Controls.Add(Me.lblPswdHydrolynx, 4, 2)
        Me.tblHydrolynx.Controls.Add(Me.txtMappingHydrolynx, 1, 4)
        Me.tblHydrolynx.Controls.Add(Me.Label11, 0, 4)
        Me.tblHydrolynx.Controls.Add(Me.Label15, 0, 0)
        Me.tblHydrolynx.Controls.Add(Me.txtPswdHydrolynx, 5, 2)
        Me.tblHydrolynx.Controls.Add(Me.btnBuildHydrolynx, 5, 4)
        Me.tblHydrolynx.Controls.Add(Me.txtUserNameHydrolynx, 3, 2)
        Me.tblHydrolynx.Controls.Add(Me.lblUserNameHydrolynx, 2, 2)
        Me.tblHydrolynx.Controls.Add(Me.chkResampleHydrolynx, 3, 5)
        Me.tblHydrolynx.Controls.Add(Me.cboResampleHydrolynx, 5, 5)
        Me.tblHydrolynx.Controls.Add(Me.lblImportFrom, 0, 1)
        Me.tblHydrolynx.Controls.Add(Me.cboImportFrom, 1, 1)
        Me.tblHydrolynx.Controls.Add(Me.lblServerNameHydrolynx, 0, 2)
        Me.tblHydrolynx.Controls.Add(Me.txtServerNameHydrolynx, 1, 2)
        Me.tblHydrolynx.Controls.Add(Me.lblFolderHydrolynx, 0, 3)
        Me.tblHydrolynx.Controls.Add(Me.txtFolderHydrolynx, 1, 3)
        Me.tblHydrolynx.Controls.Add(Me.btnFolderHydrolynx, 6, 3)
        Me.tblHydrolynx.Controls.Add(Me.chkMissingHydrolynx, 0, 5)
        Me.tblHydrolynx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblHydrolynx.Location = New System.Drawing.Point(3, 340)
        Me.tblHydrolynx.Name = "tblHydrolynx"
        Me.tblHydrolynx.RowCount = 6
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblHydrolynx.Size = New System.Drawing.Size(772, 180)
        Me.tblHydrolynx.TabIndex = 12
        Me.tblHydrolynx.Visible = False
        '
        'btnMappingHydrolynx
        '
        Me.btnMappingHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMappingHydrolynx.AutoSize = True
        Me.btnMappingHydrolynx.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnMappingHydrolynx.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnMappingHydrolynx, "Browse to the header file.")
        Me.btnMappingHydrolynx.Location = New System.Drawing.Point(705, 121)
        Me.btnMappingHydrolynx.Name = "btnMappingHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.btnMappingHydrolynx, True)
        Me.btnMappingHydrolynx.Size = New System.Drawing.Size(64, 25)
        Me.btnMappingHydrolynx.TabIndex = 15
        Me.btnMappingHydrolynx.Text = "B&rowse..."
        Me.btnMappingHydrolynx.UseVisualStyleBackColor = True
        '
        'lblPswdHydrolynx
        '
        Me.lblPswdHydrolynx.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPswdHydrolynx.AutoSize = True
        Me.lblPswdHydrolynx.Location = New System.Drawing.Point(580, 65)
        Me.lblPswdHydrolynx.Name = "lblPswdHydrolynx"
        Me.lblPswdHydrolynx.Size = New System.Drawing.Size(60, 15)
        Me.lblPswdHydrolynx.TabIndex = 7
        Me.lblPswdHydrolynx.Text = "&Password:"
        Me.lblPswdHydrolynx.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMappingHydrolynx
        '
        Me.txtMappingHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMappingHydrolynx.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtMappingHydrolynx.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.tblHydrolynx.SetColumnSpan(Me.txtMappingHydrolynx, 4)
        Me.HelpProvider1.SetHelpString(Me.txtMappingHydrolynx, "Enter or browse to the import header file which maps the import file columns to W" & _
        "RDB fields. Header files are created using the WRDB import tool.")
        Me.txtMappingHydrolynx.Location = New System.Drawing.Point(145, 122)
        Me.txtMappingHydrolynx.Name = "txtMappingHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.txtMappingHydrolynx, True)
        Me.txtMappingHydrolynx.Size = New System.Drawing.Size(495, 23)
        Me.txtMappingHydrolynx.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 126)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 15)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "&Hydrolynx Mapping File:"
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label15.AutoSize = True
        Me.tblHydrolynx.SetColumnSpan(Me.Label15, 7)
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label15.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label15.Location = New System.Drawing.Point(297, 7)
        Me.Label15.Margin = New System.Windows.Forms.Padding(7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(177, 15)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Hydrolynx Source Configuration"
        '
        'txtPswdHydrolynx
        '
        Me.tblHydrolynx.SetColumnSpan(Me.txtPswdHydrolynx, 2)
        Me.txtPswdHydrolynx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.txtPswdHydrolynx, "Enter the password assigned to the server.")
        Me.txtPswdHydrolynx.Location = New System.Drawing.Point(646, 61)
        Me.txtPswdHydrolynx.Name = "txtPswdHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.txtPswdHydrolynx, True)
        Me.txtPswdHydrolynx.Size = New System.Drawing.Size(123, 23)
        Me.txtPswdHydrolynx.TabIndex = 8
        Me.txtPswdHydrolynx.UseSystemPasswordChar = True
        '
        'btnBuildHydrolynx
        '
        Me.btnBuildHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuildHydrolynx.AutoSize = True
        Me.btnBuildHydrolynx.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnBuildHydrolynx, resources.GetString("btnBuildHydrolynx.HelpString"))
        Me.btnBuildHydrolynx.Location = New System.Drawing.Point(646, 121)
        Me.btnBuildHydrolynx.Name = "btnBuildHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.btnBuildHydrolynx, True)
        Me.btnBuildHydrolynx.Size = New System.Drawing.Size(53, 25)
        Me.btnBuildHydrolynx.TabIndex = 14
        Me.btnBuildHydrolynx.Text = "B&uild..."
        Me.btnBuildHydrolynx.UseVisualStyleBackColor = True
        '
        'txtUserNameHydrolynx
        '
        Me.txtUserNameHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtUserNameHydrolynx, "Enter the user name assigned to the server and folder.")
        Me.txtUserNameHydrolynx.Location = New System.Drawing.Point(429, 61)
        Me.txtUserNameHydrolynx.Name = "txtUserNameHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.txtUserNameHydrolynx, True)
        Me.txtUserNameHydrolynx.Size = New System.Drawing.Size(144, 23)
        Me.txtUserNameHydrolynx.TabIndex = 6
        '
        'lblUserNameHydrolynx
        '
        Me.lblUserNameHydrolynx.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserNameHydrolynx.AutoSize = True
        Me.lblUserNameHydrolynx.Location = New System.Drawing.Point(355, 65)
        Me.lblUserNameHydrolynx.Name = "lblUserNameHydrolynx"
        Me.lblUserNameHydrolynx.Size = New System.Drawing.Size(68, 15)
        Me.lblUserNameHydrolynx.TabIndex = 5
        Me.lblUserNameHydrolynx.Text = "&User Name:"
        Me.lblUserNameHydrolynx.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkResampleHydrolynx
        '
        Me.chkResampleHydrolynx.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkResampleHydrolynx.AutoSize = True
        Me.tblHydrolynx.SetColumnSpan(Me.chkResampleHydrolynx, 2)
        Me.HelpProvider1.SetHelpString(Me.chkResampleHydrolynx, "If checked, corrected data will be resampled at the specified time interval; othe" & _
        "rwise data will be downloaded at the native time step.")
        Me.chkResampleHydrolynx.Location = New System.Drawing.Point(429, 155)
        Me.chkResampleHydrolynx.Name = "chkResampleHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.chkResampleHydrolynx, True)
        Me.chkResampleHydrolynx.Size = New System.Drawing.Size(211, 19)
        Me.chkResampleHydrolynx.TabIndex = 17
        Me.chkResampleHydrolynx.Text = "&Resample data at specified interval:"
        Me.chkResampleHydrolynx.UseVisualStyleBackColor = True
        '
        'cboResampleHydrolynx
        '
        Me.cboResampleHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblHydrolynx.SetColumnSpan(Me.cboResampleHydrolynx, 2)
        Me.cboResampleHydrolynx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResampleHydrolynx.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboResampleHydrolynx, "Select the desired resample interval. Note that no interpolation is done so missi" & _
        "ng values will be skipped.")
        Me.cboResampleHydrolynx.Items.AddRange(New Object() {"15 minutes", "30 minutes", "60 minutes"})
        Me.cboResampleHydrolynx.Location = New System.Drawing.Point(646, 153)
        Me.cboResampleHydrolynx.Name = "cboResampleHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.cboResampleHydrolynx, True)
        Me.cboResampleHydrolynx.Size = New System.Drawing.Size(123, 23)
        Me.cboResampleHydrolynx.TabIndex = 18
        '
        'lblImportFrom
        '
        Me.lblImportFrom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblImportFrom.AutoSize = True
        Me.lblImportFrom.Location = New System.Drawing.Point(3, 36)
        Me.lblImportFrom.Name = "lblImportFrom"
        Me.lblImportFrom.Size = New System.Drawing.Size(77, 15)
        Me.lblImportFrom.TabIndex = 1
        Me.lblImportFrom.Text = "&Import From:"
        '
        'cboImportFrom
        '
        Me.cboImportFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboImportFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImportFrom.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboImportFrom, "Select type of source containing files")
        Me.cboImportFrom.Items.AddRange(New Object() {"Folder", "FTP"})
        Me.cboImportFrom.Location = New System.Drawing.Point(145, 32)
        Me.cboImportFrom.Name = "cboImportFrom"
        Me.HelpProvider1.SetShowHelp(Me.cboImportFrom, True)
        Me.cboImportFrom.Size = New System.Drawing.Size(204, 23)
        Me.cboImportFrom.TabIndex = 2
        '
        'lblServerNameHydrolynx
        '
        Me.lblServerNameHydrolynx.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblServerNameHydrolynx.AutoSize = True
        Me.lblServerNameHydrolynx.Location = New System.Drawing.Point(3, 65)
        Me.lblServerNameHydrolynx.Name = "lblServerNameHydrolynx"
        Me.lblServerNameHydrolynx.Size = New System.Drawing.Size(124, 15)
        Me.lblServerNameHydrolynx.TabIndex = 3
        Me.lblServerNameHydrolynx.Text = "&Server Name/Address:"
        '
        'txtServerNameHydrolynx
        '
        Me.txtServerNameHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServerNameHydrolynx.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtServerNameHydrolynx.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystemDirectories
        Me.txtServerNameHydrolynx.Location = New System.Drawing.Point(145, 61)
        Me.txtServerNameHydrolynx.Name = "txtServerNameHydrolynx"
        Me.txtServerNameHydrolynx.Size = New System.Drawing.Size(204, 23)
        Me.txtServerNameHydrolynx.TabIndex = 4
        '
        'lblFolderHydrolynx
        '
        Me.lblFolderHydrolynx.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFolderHydrolynx.AutoSize = True
        Me.lblFolderHydrolynx.Location = New System.Drawing.Point(3, 95)
        Me.lblFolderHydrolynx.Name = "lblFolderHydrolynx"
        Me.lblFolderHydrolynx.Size = New System.Drawing.Size(82, 15)
        Me.lblFolderHydrolynx.TabIndex = 9
        Me.lblFolderHydrolynx.Text = "Import &Folder:"
        '
        'txtFolderHydrolynx
        '
        Me.txtFolderHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolderHydrolynx.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtFolderHydrolynx.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystemDirectories
        Me.tblHydrolynx.SetColumnSpan(Me.txtFolderHydrolynx, 5)
        Me.HelpProvider1.SetHelpString(Me.txtFolderHydrolynx, resources.GetString("txtFolderHydrolynx.HelpString"))
        Me.txtFolderHydrolynx.Location = New System.Drawing.Point(145, 91)
        Me.txtFolderHydrolynx.Name = "txtFolderHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.txtFolderHydrolynx, True)
        Me.txtFolderHydrolynx.Size = New System.Drawing.Size(554, 23)
        Me.txtFolderHydrolynx.TabIndex = 10
        '
        'btnFolderHydrolynx
        '
        Me.btnFolderHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolderHydrolynx.AutoSize = True
        Me.btnFolderHydrolynx.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFolderHydrolynx.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnFolderHydrolynx, "Browse to the folder containing import files.")
        Me.btnFolderHydrolynx.Location = New System.Drawing.Point(705, 90)
        Me.btnFolderHydrolynx.Name = "btnFolderHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.btnFolderHydrolynx, True)
        Me.btnFolderHydrolynx.Size = New System.Drawing.Size(64, 25)
        Me.btnFolderHydrolynx.TabIndex = 11
        Me.btnFolderHydrolynx.Text = "&Browse..."
        Me.btnFolderHydrolynx.UseVisualStyleBackColor = True
        '
        'chkMissingHydrolynx
        '
        Me.chkMissingHydrolynx.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkMissingHydrolynx.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMissingHydrolynx.AutoCheck = False
        Me.chkMissingHydrolynx.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkMissingHydrolynx, "Click here to configure automatic missing data detection and estimation")
        Me.chkMissingHydrolynx.Location = New System.Drawing.Point(3, 152)
        Me.chkMissingHydrolynx.Name = "chkMissingHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.chkMissingHydrolynx, True)
        Me.chkMissingHydrolynx.Size = New System.Drawing.Size(94, 25)
        Me.chkMissingHydrolynx.TabIndex = 16
        Me.chkMissingHydrolynx.Text = "&Missing Data..."
        Me.chkMissingHydrolynx.UseVisualStyleBackColor = True
        '
        'tblAquarius
        '
        Me.tblAquarius.AutoSize = True
        Me.tblAquarius.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblAquarius.BackColor = System.Drawing.SystemColors.Control
        Me.tblAquarius.ColumnCount = 5
        Me.tblMain.SetColumnSpan(Me.tblAquarius, 6)
        Me.tblAquarius.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAquarius.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblAquarius.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAquarius.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAquarius.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAquarius.Controls.Add(Me.Label7, 0, 1)
        Me.tblAquarius.Controls.Add(Me.txtServerAquarius, 1, 1)
        Me.tblAquarius.Controls.Add(Me.txtResampleAquarius, 4, 5)
        Me.tblAquarius.Controls.Add(Me.Label8, 0, 4)
        Me.tblAquarius.Controls.Add(Me.Label9, 0, 2)
        Me.tblAquarius.Controls.Add(Me.txtUserNameAquarius, 1, 2)
        Me.tblAquarius.Controls.Add(Me.Label10, 2, 2)
        Me.tblAquarius.Controls.Add(Me.txtPswdAquarius, 3, 2)
        Me.tblAquarius.Controls.Add(Me.txtMappingAquarius, 1, 4)
        Me.tblAquarius.Controls.Add(Me.Label12, 0, 0)
        Me.tblAquarius.Controls.Add(Me.btnBuildAquarius, 3, 4)
        Me.tblAquarius.Controls.Add(Me.btnMappingAquarius, 4, 4)
        Me.tblAquarius.Controls.Add(Me.cboAPI, 4, 1)
        Me.tblAquarius.Controls.Add(Me.lblResampleAquarius, 3, 5)
        Me.tblAquarius.Controls.Add(Me.btnTestAquarius, 3, 3)
        Me.tblAquarius.Controls.Add(Me.chkResampleAquarius, 1, 5)
        Me.tblAquarius.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblAquarius.Location = New System.Drawing.Point(3, 773)
        Me.tblAquarius.Name = "tblAquarius"
        Me.tblAquarius.RowCount = 6
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.Size = New System.Drawing.Size(772, 180)
        Me.tblAquarius.TabIndex = 14
        Me.tblAquarius.Visible = False
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "&Server Name/Address:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServerAquarius
        '
        Me.txtServerAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblAquarius.SetColumnSpan(Me.txtServerAquarius, 3)
        Me.HelpProvider1.SetHelpString(Me.txtServerAquarius, "This is the server name or IP address which hosts the Aquarius web service.")
        Me.txtServerAquarius.Location = New System.Drawing.Point(138, 32)
        Me.txtServerAquarius.Name = "txtServerAquarius"
        Me.HelpProvider1.SetShowHelp(Me.txtServerAquarius, True)
        Me.txtServerAquarius.Size = New System.Drawing.Size(537, 23)
        Me.txtServerAquarius.TabIndex = 2
        '
        'txtResampleAquarius
        '
        Me.txtResampleAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResampleAquarius.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.txtResampleAquarius, resources.GetString("txtResampleAquarius.HelpString"))
        Me.txtResampleAquarius.Location = New System.Drawing.Point(681, 154)
        Me.txtResampleAquarius.Name = "txtResampleAquarius"
        Me.HelpProvider1.SetShowHelp(Me.txtResampleAquarius, True)
        Me.txtResampleAquarius.Size = New System.Drawing.Size(88, 23)
        Me.txtResampleAquarius.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 127)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(129, 15)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "&Aquarius Mapping File:"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(64, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 15)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "&User Name:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserNameAquarius
        '
        Me.txtUserNameAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtUserNameAquarius, "Enter the user name assigned to the web service.")
        Me.txtUserNameAquarius.Location = New System.Drawing.Point(138, 61)
        Me.txtUserNameAquarius.Name = "txtUserNameAquarius"
        Me.HelpProvider1.SetShowHelp(Me.txtUserNameAquarius, True)
        Me.txtUserNameAquarius.Size = New System.Drawing.Size(384, 23)
        Me.txtUserNameAquarius.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(528, 65)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 15)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "&Password:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPswdAquarius
        '
        Me.txtPswdAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblAquarius.SetColumnSpan(Me.txtPswdAquarius, 2)
        Me.HelpProvider1.SetHelpString(Me.txtPswdAquarius, "Enter the password assigned to the web service.")
        Me.txtPswdAquarius.Location = New System.Drawing.Point(594, 61)
        Me.txtPswdAquarius.Name = "txtPswdAquarius"
        Me.HelpProvider1.SetShowHelp(Me.txtPswdAquarius, True)
        Me.txtPswdAquarius.Size = New System.Drawing.Size(175, 23)
        Me.txtPswdAquarius.TabIndex = 7
        Me.txtPswdAquarius.UseSystemPasswordChar = True
        '
        'txtMappingAquarius
        '
        Me.txtMappingAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMappingAquarius.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtMappingAquarius.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.tblAquarius.SetColumnSpan(Me.txtMappingAquarius, 2)
        Me.HelpProvider1.SetHelpString(Me.txtMappingAquarius, resources.GetString("txtMappingAquarius.HelpString"))
        Me.txtMappingAquarius.Location = New System.Drawing.Point(138, 123)
        Me.txtMappingAquarius.Name = "txtMappingAquarius"
        Me.HelpProvider1.SetShowHelp(Me.txtMappingAquarius, True)
        Me.txtMappingAquarius.Size = New System.Drawing.Size(450, 23)
        Me.txtMappingAquarius.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label12.AutoSize = True
        Me.tblAquarius.SetColumnSpan(Me.Label12, 5)
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label12.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label12.Location = New System.Drawing.Point(301, 7)
        Me.Label12.Margin = New System.Windows.Forms.Padding(7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(170, 15)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Aquarius Source Configuration"
        '
        'btnBuildAquarius
        '
        Me.btnBuildAquarius.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBuildAquarius.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.btnBuildAquarius, resources.GetString("btnBuildAquarius.HelpString"))
        Me.btnBuildAquarius.Location = New System.Drawing.Point(595, 121)
        Me.btnBuildAquarius.Name = "btnBuildAquarius"
        Me.HelpProvider1.SetShowHelp(Me.btnBuildAquarius, True)
        Me.btnBuildAquarius.Size = New System.Drawing.Size(78, 27)
        Me.btnBuildAquarius.TabIndex = 11
        Me.btnBuildAquarius.Text = "B&uild..."
        Me.btnBuildAquarius.UseVisualStyleBackColor = True
        '
        'btnMappingAquarius
        '
        Me.btnMappingAquarius.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnMappingAquarius.AutoSize = True
        Me.btnMappingAquarius.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnMappingAquarius, "Browse to the Aquarius mapping file.")
        Me.btnMappingAquarius.Location = New System.Drawing.Point(686, 121)
        Me.btnMappingAquarius.Name = "btnMappingAquarius"
        Me.HelpProvider1.SetShowHelp(Me.btnMappingAquarius, True)
        Me.btnMappingAquarius.Size = New System.Drawing.Size(78, 27)
        Me.btnMappingAquarius.TabIndex = 12
        Me.btnMappingAquarius.Text = "B&rowse..."
        Me.btnMappingAquarius.UseVisualStyleBackColor = True
        '
        'cboAPI
        '
        Me.cboAPI.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAPI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAPI.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboAPI, resources.GetString("cboAPI.HelpString"))
        Me.cboAPI.Items.AddRange(New Object() {"API V1", "API V2", "API V2021.1"})
        Me.cboAPI.Location = New System.Drawing.Point(681, 32)
        Me.cboAPI.Name = "cboAPI"
        Me.HelpProvider1.SetShowHelp(Me.cboAPI, True)
        Me.cboAPI.Size = New System.Drawing.Size(88, 23)
        Me.cboAPI.TabIndex = 3
        '
        'lblResampleAquarius
        '
        Me.lblResampleAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblResampleAquarius.AutoSize = True
        Me.lblResampleAquarius.Enabled = False
        Me.lblResampleAquarius.Location = New System.Drawing.Point(594, 158)
        Me.lblResampleAquarius.Name = "lblResampleAquarius"
        Me.lblResampleAquarius.Size = New System.Drawing.Size(81, 15)
        Me.lblResampleAquarius.TabIndex = 14
        Me.lblResampleAquarius.Text = "&Interval (min):"
        Me.lblResampleAquarius.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnTestAquarius
        '
        Me.btnTestAquarius.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnTestAquarius.AutoSize = True
        Me.btnTestAquarius.BackColor = System.Drawing.Color.Transparent
        Me.tblAquarius.SetColumnSpan(Me.btnTestAquarius, 2)
        Me.HelpProvider1.SetHelpString(Me.btnTestAquarius, "Attempt to connect to Aquarius using supplied credentials.")
        Me.btnTestAquarius.Location = New System.Drawing.Point(648, 90)
        Me.btnTestAquarius.Name = "btnTestAquarius"
        Me.HelpProvider1.SetShowHelp(Me.btnTestAquarius, True)
        Me.btnTestAquarius.Size = New System.Drawing.Size(121, 25)
        Me.btnTestAquarius.TabIndex = 8
        Me.btnTestAquarius.Text = "&Test Connection"
        Me.btnTestAquarius.UseVisualStyleBackColor = True
        '
        'chkResampleAquarius
        '
        Me.chkResampleAquarius.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkResampleAquarius.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkResampleAquarius, resources.GetString("chkResampleAquarius.HelpString"))
        Me.chkResampleAquarius.Location = New System.Drawing.Point(314, 156)
        Me.chkResampleAquarius.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.chkResampleAquarius.Name = "chkResampleAquarius"
        Me.HelpProvider1.SetShowHelp(Me.chkResampleAquarius, True)
        Me.chkResampleAquarius.Size = New System.Drawing.Size(208, 19)
        Me.chkResampleAquarius.TabIndex = 13
        Me.chkResampleAquarius.Text = "&Resample data at specified interval"
        Me.chkResampleAquarius.UseVisualStyleBackColor = True
        '
        'tblSCADA
        '
        Me.tblSCADA.AutoSize = True
        Me.tblSCADA.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblSCADA.BackColor = System.Drawing.SystemColors.Control
        Me.tblSCADA.ColumnCount = 5
        Me.tblMain.SetColumnSpan(Me.tblSCADA, 6)
        Me.tblSCADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSCADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblSCADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSCADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSCADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSCADA.Controls.Add(Me.cboDatabaseType, 1, 1)
        Me.tblSCADA.Controls.Add(Me.lblDatabaseType, 0, 1)
        Me.tblSCADA.Controls.Add(Me.lblDatabaseName, 2, 2)
        Me.tblSCADA.Controls.Add(Me.lblServerSCADA, 0, 2)
        Me.tblSCADA.Controls.Add(Me.txtServerSCADA, 1, 2)
        Me.tblSCADA.Controls.Add(Me.Label5, 0, 6)
        Me.tblSCADA.Controls.Add(Me.lblPswdSCADA, 2, 3)
        Me.tblSCADA.Controls.Add(Me.cboTableSCADA, 1, 5)
        Me.tblSCADA.Controls.Add(Me.txtDatabaseName, 3, 2)
        Me.tblSCADA.Controls.Add(Me.txtMappingSCADA, 1, 6)
        Me.tblSCADA.Controls.Add(Me.Label4, 0, 5)
        Me.tblSCADA.Controls.Add(Me.Label13, 0, 0)
        Me.tblSCADA.Controls.Add(Me.btnMappingSCADA, 4, 6)
        Me.tblSCADA.Controls.Add(Me.btnBuildSCADA, 3, 6)
        Me.tblSCADA.Controls.Add(Me.btnTestSCADA, 3, 4)
        Me.tblSCADA.Controls.Add(Me.lblUserNameSCADA, 0, 3)
        Me.tblSCADA.Controls.Add(Me.txtUserNameSCADA, 1, 3)
        Me.tblSCADA.Controls.Add(Me.txtPswdSCADA, 3, 3)
        Me.tblSCADA.Controls.Add(Me.chkWindowsSecurity, 1, 4)
        Me.tblSCADA.Controls.Add(Me.chkIgnoreZeros, 1, 7)
        Me.tblSCADA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSCADA.Location = New System.Drawing.Point(3, 526)
        Me.tblSCADA.Name = "tblSCADA"
        Me.tblSCADA.RowCount = 8
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.Size = New System.Drawing.Size(772, 241)
        Me.tblSCADA.TabIndex = 13
        Me.tblSCADA.Visible = False
        '
        'cboDatabaseType
        '
        Me.cboDatabaseType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblSCADA.SetColumnSpan(Me.cboDatabaseType, 4)
        Me.cboDatabaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboDatabaseType, "Select from a list of currently supported client/server database providers (that" & _
        " is, the type of database server the data will be stored on).")
        Me.cboDatabaseType.Location = New System.Drawing.Point(133, 32)
        Me.cboDatabaseType.MaxDropDownItems = 10
        Me.cboDatabaseType.Name = "cboDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.cboDatabaseType, True)
        Me.cboDatabaseType.Size = New System.Drawing.Size(636, 23)
        Me.cboDatabaseType.TabIndex = 2
        '
        'lblDatabaseType
        '
        Me.lblDatabaseType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDatabaseType.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDatabaseType, "Select from a list of currently supported database providers; providers which WRD" & _
        "B support but that have not been installed are surrounded with parentheses.")
        Me.lblDatabaseType.Location = New System.Drawing.Point(3, 36)
        Me.lblDatabaseType.Name = "lblDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.lblDatabaseType, True)
        Me.lblDatabaseType.Size = New System.Drawing.Size(86, 15)
        Me.lblDatabaseType.TabIndex = 1
        Me.lblDatabaseType.Text = "&Database Type:"
        Me.lblDatabaseType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatabaseName
        '
        Me.lblDatabaseName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDatabaseName.AutoSize = True
        Me.lblDatabaseName.Location = New System.Drawing.Point(421, 65)
        Me.lblDatabaseName.Name = "lblDatabaseName"
        Me.lblDatabaseName.Size = New System.Drawing.Size(93, 15)
        Me.lblDatabaseName.TabIndex = 5
        Me.lblDatabaseName.Text = "Database &Name:"
        Me.lblDatabaseName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblServerSCADA
        '
        Me.lblServerSCADA.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblServerSCADA.AutoSize = True
        Me.lblServerSCADA.Location = New System.Drawing.Point(3, 65)
        Me.lblServerSCADA.Name = "lblServerSCADA"
        Me.lblServerSCADA.Size = New System.Drawing.Size(124, 15)
        Me.lblServerSCADA.TabIndex = 3
        Me.lblServerSCADA.Text = "&Server Name/Address:"
        Me.lblServerSCADA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServerSCADA
        '
        Me.txtServerSCADA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtServerSCADA, "Enter the name or IP address of the database server (SQL Server) to which SCADA d" & _
        "ata have been exported.")
        Me.txtServerSCADA.Location = New System.Drawing.Point(133, 61)
        Me.txtServerSCADA.Name = "txtServerSCADA"
        Me.HelpProvider1.SetShowHelp(Me.txtServerSCADA, True)
        Me.txtServerSCADA.Size = New System.Drawing.Size(282, 23)
        Me.txtServerSCADA.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 188)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 15)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "&SCADA Mapping File:"
        '
        'lblPswdSCADA
        '
        Me.lblPswdSCADA.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPswdSCADA.AutoSize = True
        Me.lblPswdSCADA.Location = New System.Drawing.Point(454, 94)
        Me.lblPswdSCADA.Name = "lblPswdSCADA"
        Me.lblPswdSCADA.Size = New System.Drawing.Size(60, 15)
        Me.lblPswdSCADA.TabIndex = 9
        Me.lblPswdSCADA.Text = "&Password:"
        Me.lblPswdSCADA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTableSCADA
        '
        Me.cboTableSCADA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTableSCADA.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTableSCADA.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tblSCADA.SetColumnSpan(Me.cboTableSCADA, 4)
        Me.cboTableSCADA.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableSCADA, "Select the source table containing SCADA data to be imported.")
        Me.cboTableSCADA.Location = New System.Drawing.Point(133, 150)
        Me.cboTableSCADA.Name = "cboTableSCADA"
        Me.HelpProvider1.SetShowHelp(Me.cboTableSCADA, True)
        Me.cboTableSCADA.Size = New System.Drawing.Size(636, 23)
        Me.cboTableSCADA.Sorted = True
        Me.cboTableSCADA.TabIndex = 14
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblSCADA.SetColumnSpan(Me.txtDatabaseName, 2)
        Me.HelpProvider1.SetHelpString(Me.txtDatabaseName, "Enter the name of the database containing SCADA data.")
        Me.txtDatabaseName.Location = New System.Drawing.Point(520, 61)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.txtDatabaseName, True)
        Me.txtDatabaseName.Size = New System.Drawing.Size(249, 23)
        Me.txtDatabaseName.TabIndex = 6
        '
        'txtMappingSCADA
        '
        Me.txtMappingSCADA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMappingSCADA.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtMappingSCADA.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.tblSCADA.SetColumnSpan(Me.txtMappingSCADA, 2)
        Me.HelpProvider1.SetHelpString(Me.txtMappingSCADA, resources.GetString("txtMappingSCADA.HelpString"))
        Me.txtMappingSCADA.Location = New System.Drawing.Point(133, 184)
        Me.txtMappingSCADA.Name = "txtMappingSCADA"
        Me.HelpProvider1.SetShowHelp(Me.txtMappingSCADA, True)
        Me.txtMappingSCADA.Size = New System.Drawing.Size(381, 23)
        Me.txtMappingSCADA.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 155)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Source Table &Name:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.tblSCADA.SetColumnSpan(Me.Label13, 5)
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label13.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label13.Location = New System.Drawing.Point(305, 7)
        Me.Label13.Margin = New System.Windows.Forms.Padding(7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(161, 15)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "SCADA Source Configuration"
        '
        'btnMappingSCADA
        '
        Me.btnMappingSCADA.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnMappingSCADA.AutoSize = True
        Me.btnMappingSCADA.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnMappingSCADA, "Browse to the SCADA Mapping file.")
        Me.btnMappingSCADA.Location = New System.Drawing.Point(691, 182)
        Me.btnMappingSCADA.Name = "btnMappingSCADA"
        Me.HelpProvider1.SetShowHelp(Me.btnMappingSCADA, True)
        Me.btnMappingSCADA.Size = New System.Drawing.Size(78, 27)
        Me.btnMappingSCADA.TabIndex = 18
        Me.btnMappingSCADA.Text = "B&rowse..."
        Me.btnMappingSCADA.UseVisualStyleBackColor = True
        '
        'btnBuildSCADA
        '
        Me.btnBuildSCADA.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnBuildSCADA.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.btnBuildSCADA, resources.GetString("btnBuildSCADA.HelpString"))
        Me.btnBuildSCADA.Location = New System.Drawing.Point(607, 182)
        Me.btnBuildSCADA.Name = "btnBuildSCADA"
        Me.HelpProvider1.SetShowHelp(Me.btnBuildSCADA, True)
        Me.btnBuildSCADA.Size = New System.Drawing.Size(78, 27)
        Me.btnBuildSCADA.TabIndex = 17
        Me.btnBuildSCADA.Text = "B&uild..."
        Me.btnBuildSCADA.UseVisualStyleBackColor = True
        '
        'btnTestSCADA
        '
        Me.btnTestSCADA.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnTestSCADA.AutoSize = True
        Me.btnTestSCADA.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnTestSCADA.BackColor = System.Drawing.Color.Transparent
        Me.tblSCADA.SetColumnSpan(Me.btnTestSCADA, 2)
        Me.HelpProvider1.SetHelpString(Me.btnTestSCADA, "Attempt to connect to database using supplied credentials.")
        Me.btnTestSCADA.Location = New System.Drawing.Point(666, 119)
        Me.btnTestSCADA.Name = "btnTestSCADA"
        Me.HelpProvider1.SetShowHelp(Me.btnTestSCADA, True)
        Me.btnTestSCADA.Size = New System.Drawing.Size(103, 25)
        Me.btnTestSCADA.TabIndex = 12
        Me.btnTestSCADA.Text = "&Test Connection"
        Me.btnTestSCADA.UseVisualStyleBackColor = True
        '
        'lblUserNameSCADA
        '
        Me.lblUserNameSCADA.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserNameSCADA.AutoSize = True
        Me.lblUserNameSCADA.Location = New System.Drawing.Point(59, 94)
        Me.lblUserNameSCADA.Name = "lblUserNameSCADA"
        Me.lblUserNameSCADA.Size = New System.Drawing.Size(68, 15)
        Me.lblUserNameSCADA.TabIndex = 7
        Me.lblUserNameSCADA.Text = "&User Name:"
        Me.lblUserNameSCADA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserNameSCADA
        '
        Me.txtUserNameSCADA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtUserNameSCADA, "Enter the user name assigned to the database.")
        Me.txtUserNameSCADA.Location = New System.Drawing.Point(133, 90)
        Me.txtUserNameSCADA.Name = "txtUserNameSCADA"
        Me.HelpProvider1.SetShowHelp(Me.txtUserNameSCADA, True)
        Me.txtUserNameSCADA.Size = New System.Drawing.Size(282, 23)
        Me.txtUserNameSCADA.TabIndex = 8
        '
        'txtPswdSCADA
        '
        Me.HelpProvider1.SetHelpString(Me.txtPswdSCADA, "Enter the password assigned to the database.")
        Me.txtPswdSCADA.Location = New System.Drawing.Point(520, 90)
        Me.txtPswdSCADA.Name = "txtPswdSCADA"
        Me.HelpProvider1.SetShowHelp(Me.txtPswdSCADA, True)
        Me.txtPswdSCADA.Size = New System.Drawing.Size(165, 23)
        Me.txtPswdSCADA.TabIndex = 10
        Me.txtPswdSCADA.UseSystemPasswordChar = True
        '
        'chkWindowsSecurity
        '
        Me.chkWindowsSecurity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkWindowsSecurity.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkWindowsSecurity, "If checked, the connection to this server will use your current credentials, othe" & _
        "rwise you must enter a database username and password.")
        Me.chkWindowsSecurity.Location = New System.Drawing.Point(133, 122)
        Me.chkWindowsSecurity.Name = "chkWindowsSecurity"
        Me.HelpProvider1.SetShowHelp(Me.chkWindowsSecurity, True)
        Me.chkWindowsSecurity.Size = New System.Drawing.Size(199, 19)
        Me.chkWindowsSecurity.TabIndex = 11
        Me.chkWindowsSecurity.Text = "Use &Windows Integrated Security"
        Me.chkWindowsSecurity.UseVisualStyleBackColor = True
        '
        'chkIgnoreZeros
        '
        Me.chkIgnoreZeros.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkIgnoreZeros.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkIgnoreZeros, "If checked, records with a value less than 0.0001 will not be imported.")
        Me.chkIgnoreZeros.Location = New System.Drawing.Point(137, 217)
        Me.chkIgnoreZeros.Margin = New System.Windows.Forms.Padding(7, 5, 3, 5)
        Me.chkIgnoreZeros.Name = "chkIgnoreZeros"
        Me.HelpProvider1.SetShowHelp(Me.chkIgnoreZeros, True)
        Me.chkIgnoreZeros.Size = New System.Drawing.Size(177, 19)
        Me.chkIgnoreZeros.TabIndex = 19
        Me.chkIgnoreZeros.Text = "Do Not Import &Invalid Values"
        Me.chkIgnoreZeros.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tblMain.SetColumnSpan(Me.Label1, 6)
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(772, 104)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProjectDest
        '
        Me.lblProjectDest.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProjectDest.AutoSize = True
        Me.lblProjectDest.Enabled = False
        Me.lblProjectDest.Location = New System.Drawing.Point(3, 183)
        Me.lblProjectDest.Name = "lblProjectDest"
        Me.lblProjectDest.Size = New System.Drawing.Size(115, 15)
        Me.lblProjectDest.TabIndex = 7
        Me.lblProjectDest.Text = "WRDB &Project:"
        '
        'btnRun
        '
        Me.btnRun.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnRun.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.btnRun, "Run all the active import operation(s) right now rather than waiting for the next" & _
        " automatic import time.")
        Me.btnRun.Location = New System.Drawing.Point(3, 1126)
        Me.btnRun.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.btnRun.Name = "btnRun"
        Me.HelpProvider1.SetShowHelp(Me.btnRun, True)
        Me.btnRun.Size = New System.Drawing.Size(115, 27)
        Me.btnRun.TabIndex = 19
        Me.btnRun.Text = "&Run All Now"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "&Connection Name:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.AutoSize = True
        Me.btnNew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnNew, "Create a new database connection; you will first be prompted to provide a connect" & _
        "ion name.")
        Me.btnNew.Location = New System.Drawing.Point(633, 119)
        Me.btnNew.Name = "btnNew"
        Me.HelpProvider1.SetShowHelp(Me.btnNew, True)
        Me.btnNew.Size = New System.Drawing.Size(68, 25)
        Me.btnNew.TabIndex = 4
        Me.btnNew.Text = "&New..."
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(707, 1126)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 27)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AutoSize = True
        Me.btnOK.Location = New System.Drawing.Point(633, 1126)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(68, 27)
        Me.btnOK.TabIndex = 23
        Me.btnOK.Text = "OK"
        '
        'tblFile
        '
        Me.tblFile.AutoSize = True
        Me.tblFile.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblFile.BackColor = System.Drawing.SystemColors.Control
        Me.tblFile.ColumnCount = 4
        Me.tblMain.SetColumnSpan(Me.tblFile, 6)
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFile.Controls.Add(Me.btnBuild, 2, 2)
        Me.tblFile.Controls.Add(Me.btnFolder, 3, 1)
        Me.tblFile.Controls.Add(Me.lblFolder, 0, 1)
        Me.tblFile.Controls.Add(Me.btnHeader, 3, 2)
        Me.tblFile.Controls.Add(Me.txtFolder, 1, 1)
        Me.tblFile.Controls.Add(Me.txtHeader, 1, 2)
        Me.tblFile.Controls.Add(Me.lblHeader, 0, 2)
        Me.tblFile.Controls.Add(Me.Label14, 0, 0)
        Me.tblFile.Controls.Add(Me.tblNumLastLines, 0, 3)
        Me.tblFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblFile.Location = New System.Drawing.Point(3, 208)
        Me.tblFile.Name = "tblFile"
        Me.tblFile.RowCount = 4
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFile.Size = New System.Drawing.Size(772, 126)
        Me.tblFile.TabIndex = 11
        Me.tblFile.Visible = False
        '
        'btnBuild
        '
        Me.btnBuild.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuild.AutoSize = True
        Me.btnBuild.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBuild.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnBuild, "You cannot buile a file import header file using this utility. Click the button fo" & _
        "r more information.")
        Me.btnBuild.Location = New System.Drawing.Point(646, 63)
        Me.btnBuild.Name = "btnBuild"
        Me.HelpProvider1.SetShowHelp(Me.btnBuild, True)
        Me.btnBuild.Size = New System.Drawing.Size(53, 25)
        Me.btnBuild.TabIndex = 6
        Me.btnBuild.Text = "B&uild..."
        Me.btnBuild.UseVisualStyleBackColor = True
        '
        'btnFolder
        '
        Me.btnFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolder.AutoSize = True
        Me.btnFolder.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFolder.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnFolder, "Browse to the folder containing import files.")
        Me.btnFolder.Location = New System.Drawing.Point(705, 32)
        Me.btnFolder.Name = "btnFolder"
        Me.HelpProvider1.SetShowHelp(Me.btnFolder, True)
        Me.btnFolder.Size = New System.Drawing.Size(64, 25)
        Me.btnFolder.TabIndex = 3
        Me.btnFolder.Text = "&Browse..."
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'lblFolder
        '
        Me.lblFolder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Location = New System.Drawing.Point(3, 37)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(82, 15)
        Me.lblFolder.TabIndex = 1
        Me.lblFolder.Text = "Import &Folder:"
        '
        'btnHeader
        '
        Me.btnHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHeader.AutoSize = True
        Me.btnHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHeader.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnHeader, "Browse to the header file.")
        Me.btnHeader.Location = New System.Drawing.Point(705, 63)
        Me.btnHeader.Name = "btnHeader"
        Me.HelpProvider1.SetShowHelp(Me.btnHeader, True)
        Me.btnHeader.Size = New System.Drawing.Size(64, 25)
        Me.btnHeader.TabIndex = 7
        Me.btnHeader.Text = "B&rowse..."
        Me.btnHeader.UseVisualStyleBackColor = True
        '
        'txtFolder
        '
        Me.txtFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolder.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtFolder.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystemDirectories
        Me.tblFile.SetColumnSpan(Me.txtFolder, 2)
        Me.HelpProvider1.SetHelpString(Me.txtFolder, resources.GetString("txtFolder.HelpString"))
        Me.txtFolder.Location = New System.Drawing.Point(91, 33)
        Me.txtFolder.Name = "txtFolder"
        Me.HelpProvider1.SetShowHelp(Me.txtFolder, True)
        Me.txtFolder.Size = New System.Drawing.Size(608, 23)
        Me.txtFolder.TabIndex = 2
        '
        'txtHeader
        '
        Me.txtHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHeader.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtHeader.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.HelpProvider1.SetHelpString(Me.txtHeader, "Enter or browse to the import header file which maps the import file columns to W" & _
        "RDB fields. Header files are created using the WRDB import tool.")
        Me.txtHeader.Location = New System.Drawing.Point(91, 64)
        Me.txtHeader.Name = "txtHeader"
        Me.HelpProvider1.SetShowHelp(Me.txtHeader, True)
        Me.txtHeader.Size = New System.Drawing.Size(549, 23)
        Me.txtHeader.TabIndex = 5
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Location = New System.Drawing.Point(3, 68)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(82, 15)
        Me.lblHeader.TabIndex = 4
        Me.lblHeader.Text = "&Header File:"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.AutoSize = True
        Me.tblFile.SetColumnSpan(Me.Label14, 4)
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label14.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label14.Location = New System.Drawing.Point(296, 7)
        Me.Label14.Margin = New System.Windows.Forms.Padding(7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(180, 15)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Import File Source Configuration"
        '
        'tblNumLastLines
        '
        Me.tblNumLastLines.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tblNumLastLines.AutoSize = True
        Me.tblNumLastLines.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblNumLastLines.ColumnCount = 2
        Me.tblFile.SetColumnSpan(Me.tblNumLastLines, 2)
        Me.tblNumLastLines.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblNumLastLines.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblNumLastLines.Controls.Add(Me.lblNumLastLines, 0, 0)
        Me.tblNumLastLines.Controls.Add(Me.txtNumLastLines, 1, 0)
        Me.tblNumLastLines.Location = New System.Drawing.Point(3, 94)
        Me.tblNumLastLines.Name = "tblNumLastLines"
        Me.tblNumLastLines.RowCount = 1
        Me.tblNumLastLines.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblNumLastLines.Size = New System.Drawing.Size(435, 29)
        Me.tblNumLastLines.TabIndex = 8
        '
        'lblNumLastLines
        '
        Me.lblNumLastLines.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNumLastLines.AutoSize = True
        Me.lblNumLastLines.Location = New System.Drawing.Point(3, 7)
        Me.lblNumLastLines.Name = "lblNumLastLines"
        Me.lblNumLastLines.Size = New System.Drawing.Size(353, 15)
        Me.lblNumLastLines.TabIndex = 0
        Me.lblNumLastLines.Text = "Restrict import to this &last number of lines (0 to import entire file):"
        '
        'txtNumLastLines
        '
        Me.txtNumLastLines.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtNumLastLines, "Use this entry to optionally restrict the import to the specified number of lines " & _
        "at the end of the import file.")
        Me.txtNumLastLines.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtNumLastLines.Location = New System.Drawing.Point(362, 3)
        Me.txtNumLastLines.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtNumLastLines.Name = "txtNumLastLines"
        Me.HelpProvider1.SetShowHelp(Me.txtNumLastLines, True)
        Me.txtNumLastLines.Size = New System.Drawing.Size(70, 23)
        Me.txtNumLastLines.TabIndex = 1
        Me.txtNumLastLines.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumLastLines.ThousandsSeparator = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.tblMain.SetColumnSpan(Me.TableLayoutPanel1, 6)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblMinMaxDays, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMinDays, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMaxDays, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDateRange, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.dtFirstDate, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.dtLastDate, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkActiveConnection, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTime, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboTimeOption, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 964)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(778, 107)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'lblMinMaxDays
        '
        Me.lblMinMaxDays.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMinMaxDays.AutoSize = True
        Me.lblMinMaxDays.Location = New System.Drawing.Point(298, 36)
        Me.lblMinMaxDays.Name = "lblMinMaxDays"
        Me.lblMinMaxDays.Size = New System.Drawing.Size(275, 15)
        Me.lblMinMaxDays.TabIndex = 3
        Me.lblMinMaxDays.Text = "Minimum && Ma&ximum Number of Days to Import:"
        '
        'txtMinDays
        '
        Me.txtMinDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtMinDays, "This is the minimum number of days of data which will be imported. This setting is" & _
        " ignored for file imports.\n\nSet to 0 to prevent downloading of overlapping data.")
        Me.txtMinDays.Location = New System.Drawing.Point(579, 32)
        Me.txtMinDays.Name = "txtMinDays"
        Me.HelpProvider1.SetShowHelp(Me.txtMinDays, True)
        Me.txtMinDays.Size = New System.Drawing.Size(95, 23)
        Me.txtMinDays.TabIndex = 4
        '
        'txtMaxDays
        '
        Me.txtMaxDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtMaxDays, "This is the maximum number of days of data which will retained in the destination" & _
        " table; all records older than this will be deleted.\n\nSet to 0 to prevent delet" & _
        "ion of old records.")
        Me.txtMaxDays.Location = New System.Drawing.Point(680, 32)
        Me.txtMaxDays.Name = "txtMaxDays"
        Me.HelpProvider1.SetShowHelp(Me.txtMaxDays, True)
        Me.txtMaxDays.Size = New System.Drawing.Size(95, 23)
        Me.txtMaxDays.TabIndex = 5
        '
        'chkDateRange
        '
        Me.chkDateRange.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkDateRange.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkDateRange, "If checked, the date range is explicitly specified to the right and the min/max d" & _
        "ays entries are ignored.")
        Me.chkDateRange.Location = New System.Drawing.Point(318, 63)
        Me.chkDateRange.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.chkDateRange.Name = "chkDateRange"
        Me.HelpProvider1.SetShowHelp(Me.chkDateRange, True)
        Me.chkDateRange.Size = New System.Drawing.Size(255, 19)
        Me.chkDateRange.TabIndex = 6
        Me.chkDateRange.Text = "&Override by Specifying Specific Date Range:"
        Me.chkDateRange.UseVisualStyleBackColor = True
        '
        'dtFirstDate
        '
        Me.dtFirstDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtFirstDate.Enabled = False
        Me.dtFirstDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpString(Me.dtFirstDate, "First date to import.")
        Me.dtFirstDate.Location = New System.Drawing.Point(579, 61)
        Me.dtFirstDate.Name = "dtFirstDate"
        Me.HelpProvider1.SetShowHelp(Me.dtFirstDate, True)
        Me.dtFirstDate.Size = New System.Drawing.Size(95, 23)
        Me.dtFirstDate.TabIndex = 7
        '
        'dtLastDate
        '
        Me.dtLastDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtLastDate.Enabled = False
        Me.dtLastDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpString(Me.dtLastDate, "Last date to import (through end of day).")
        Me.dtLastDate.Location = New System.Drawing.Point(680, 61)
        Me.dtLastDate.Name = "dtLastDate"
        Me.HelpProvider1.SetShowHelp(Me.dtLastDate, True)
        Me.dtLastDate.Size = New System.Drawing.Size(95, 23)
        Me.dtLastDate.TabIndex = 8
        '
        'chkActiveConnection
        '
        Me.chkActiveConnection.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkActiveConnection.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkActiveConnection, "If checked then this connection is active. If inactive, the configuration setting" & _
        "s are saved but no data are imported.")
        Me.chkActiveConnection.Location = New System.Drawing.Point(7, 5)
        Me.chkActiveConnection.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.chkActiveConnection.Name = "chkActiveConnection"
        Me.HelpProvider1.SetShowHelp(Me.chkActiveConnection, True)
        Me.chkActiveConnection.Size = New System.Drawing.Size(135, 19)
        Me.chkActiveConnection.TabIndex = 0
        Me.chkActiveConnection.Text = "Connection is &Active"
        Me.chkActiveConnection.UseVisualStyleBackColor = True
        '
        'txtTime
        '
        Me.txtTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTime, 2)
        Me.HelpProvider1.SetHelpString(Me.txtTime, resources.GetString("txtTime.HelpString"))
        Me.txtTime.Location = New System.Drawing.Point(579, 3)
        Me.txtTime.Name = "txtTime"
        Me.HelpProvider1.SetShowHelp(Me.txtTime, True)
        Me.txtTime.Size = New System.Drawing.Size(196, 23)
        Me.txtTime.TabIndex = 2
        '
        'cboTimeOption
        '
        Me.cboTimeOption.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cboTimeOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeOption.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTimeOption, "Select whether you want to import at one or more specific times during the day or" & _
        " a time interval.")
        Me.cboTimeOption.Items.AddRange(New Object() {"Time(s) of Day to Initiate Import:", "Time Interval (min) to Initiate Imports:"})
        Me.cboTimeOption.Location = New System.Drawing.Point(301, 3)
        Me.cboTimeOption.Name = "cboTimeOption"
        Me.HelpProvider1.SetShowHelp(Me.cboTimeOption, True)
        Me.cboTimeOption.Size = New System.Drawing.Size(272, 23)
        Me.cboTimeOption.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnSave, resources.GetString("btnSave.HelpString"))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 2
        Me.btnSave.ImageList = Me.ImageList1
        Me.btnSave.Location = New System.Drawing.Point(707, 1084)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New System.Drawing.Size(68, 27)
        Me.btnSave.TabIndex = 18
        Me.btnSave.Text = "&Save..."
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnRunSelected
        '
        Me.btnRunSelected.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnRunSelected.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.btnRunSelected, "Run only the currently selected import operation right now.")
        Me.btnRunSelected.Location = New System.Drawing.Point(124, 1126)
        Me.btnRunSelected.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.btnRunSelected.Name = "btnRunSelected"
        Me.HelpProvider1.SetShowHelp(Me.btnRunSelected, True)
        Me.btnRunSelected.Size = New System.Drawing.Size(115, 27)
        Me.btnRunSelected.TabIndex = 20
        Me.btnRunSelected.Text = "R&un Selected Now"
        '
        'cboConnectionName
        '
        Me.cboConnectionName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblMain.SetColumnSpan(Me.cboConnectionName, 2)
        Me.cboConnectionName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnectionName.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboConnectionName, "Select previously created connection name from drop-down list or click New to crea" & _
        "te a new one.")
        Me.cboConnectionName.Location = New System.Drawing.Point(124, 120)
        Me.cboConnectionName.Name = "cboConnectionName"
        Me.HelpProvider1.SetShowHelp(Me.cboConnectionName, True)
        Me.cboConnectionName.Size = New System.Drawing.Size(392, 23)
        Me.cboConnectionName.Sorted = True
        Me.cboConnectionName.TabIndex = 2
        '
        'cboProjectDest
        '
        Me.cboProjectDest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblMain.SetColumnSpan(Me.cboProjectDest, 2)
        Me.cboProjectDest.DisplayMember = "WRDBProjectName"
        Me.cboProjectDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProjectDest.Enabled = False
        Me.cboProjectDest.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboProjectDest, "Select the WRDB project to which imported data will be sent.")
        Me.cboProjectDest.Location = New System.Drawing.Point(124, 179)
        Me.cboProjectDest.Name = "cboProjectDest"
        Me.HelpProvider1.SetShowHelp(Me.cboProjectDest, True)
        Me.cboProjectDest.Size = New System.Drawing.Size(392, 23)
        Me.cboProjectDest.Sorted = True
        Me.cboProjectDest.TabIndex = 8
        Me.cboProjectDest.ValueMember = "WRDBProjectName"
        '
        'cboTableDest
        '
        Me.cboTableDest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblMain.SetColumnSpan(Me.cboTableDest, 2)
        Me.cboTableDest.DisplayMember = "WRDBTable"
        Me.cboTableDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableDest.Enabled = False
        Me.cboTableDest.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableDest, "Select the database table to which the imported data will be sent.")
        Me.cboTableDest.Location = New System.Drawing.Point(633, 179)
        Me.cboTableDest.Name = "cboTableDest"
        Me.HelpProvider1.SetShowHelp(Me.cboTableDest, True)
        Me.cboTableDest.Size = New System.Drawing.Size(142, 23)
        Me.cboTableDest.Sorted = True
        Me.cboTableDest.TabIndex = 10
        Me.cboTableDest.ValueMember = "WRDBTable"
        '
        'chkActivate
        '
        Me.chkActivate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkActivate.AutoSize = True
        Me.tblMain.SetColumnSpan(Me.chkActivate, 2)
        Me.HelpProvider1.SetHelpString(Me.chkActivate, "If checked then all active connections will be automatically imported at the indic" & _
        "ated time(s) or time intervals each day.")
        Me.chkActivate.Location = New System.Drawing.Point(7, 1088)
        Me.chkActivate.Margin = New System.Windows.Forms.Padding(7, 3, 3, 3)
        Me.chkActivate.Name = "chkActivate"
        Me.HelpProvider1.SetShowHelp(Me.chkActivate, True)
        Me.chkActivate.Size = New System.Drawing.Size(190, 19)
        Me.chkActivate.TabIndex = 16
        Me.chkActivate.Text = "&Perform Imports Automatically"
        Me.chkActivate.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnHelp.AutoSize = True
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Show WRDB Tasks Users Guide which describes the WRDB Scheduled Import tool.")
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.Location = New System.Drawing.Point(556, 1126)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(71, 27)
        Me.btnHelp.TabIndex = 22
        Me.btnHelp.Text = "&Help...  "
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'lblTableDest
        '
        Me.lblTableDest.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTableDest.AutoSize = True
        Me.lblTableDest.Enabled = False
        Me.lblTableDest.Location = New System.Drawing.Point(522, 183)
        Me.lblTableDest.Name = "lblTableDest"
        Me.lblTableDest.Size = New System.Drawing.Size(105, 15)
        Me.lblTableDest.TabIndex = 9
        Me.lblTableDest.Text = "Destination Tab&le:"
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgress.ForeColor = System.Drawing.Color.Red
        Me.lblProgress.Location = New System.Drawing.Point(245, 1126)
        Me.lblProgress.Margin = New System.Windows.Forms.Padding(3, 12, 3, 0)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(271, 31)
        Me.lblProgress.TabIndex = 21
        Me.lblProgress.Text = "Progress... Progress... Progress... Progress... Progress..."
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.tblMain.SetColumnSpan(Me.Label6, 6)
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label6.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label6.Location = New System.Drawing.Point(299, 154)
        Me.Label6.Margin = New System.Windows.Forms.Padding(7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(180, 15)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "WRDB Destination Configuration"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.AutoSize = True
        Me.btnDelete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnDelete, "Delete the currently selected connection information.")
        Me.btnDelete.Location = New System.Drawing.Point(707, 119)
        Me.btnDelete.Name = "btnDelete"
        Me.HelpProvider1.SetShowHelp(Me.btnDelete, True)
        Me.btnDelete.Size = New System.Drawing.Size(68, 25)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "D&elete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblConnectionType
        '
        Me.lblConnectionType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblConnectionType.AutoSize = True
        Me.lblConnectionType.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.lblConnectionType, "Type of connection")
        Me.lblConnectionType.Location = New System.Drawing.Point(522, 124)
        Me.lblConnectionType.Name = "lblConnectionType"
        Me.HelpProvider1.SetShowHelp(Me.lblConnectionType, True)
        Me.lblConnectionType.Size = New System.Drawing.Size(105, 15)
        Me.lblConnectionType.TabIndex = 3
        Me.lblConnectionType.Text = "(Connection Type)"
        '
        'frmImportScheduled
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(823, 731)
        Me.Controls.Add(Me.tblMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportScheduled"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scheduled Imports"
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.tblHydrolynx.ResumeLayout(False)
        Me.tblHydrolynx.PerformLayout()
        Me.tblAquarius.ResumeLayout(False)
        Me.tblAquarius.PerformLayout()
        Me.tblSCADA.ResumeLayout(False)
        Me.tblSCADA.PerformLayout()
        Me.tblFile.ResumeLayout(False)
        Me.tblFile.PerformLayout()
        Me.tblNumLastLines.ResumeLayout(False)
        Me.tblNumLastLines.PerformLayout()
        CType(Me.txtNumLastLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
