Partial Class frmPrefs
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrefs))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpDatabase = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtProjectPassword = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tblConfig = New System.Windows.Forms.TableLayoutPanel()
        Me.cboMasterTable = New System.Windows.Forms.ComboBox()
        Me.txtTimeout = New System.Windows.Forms.TextBox()
        Me.btnCreateMaster = New System.Windows.Forms.Button()
        Me.lblMasterTable = New System.Windows.Forms.Label()
        Me.lblDatabaseType = New System.Windows.Forms.Label()
        Me.lblTimeout = New System.Windows.Forms.Label()
        Me.lblDataSource = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.btnDatabaseName = New System.Windows.Forms.Button()
        Me.lblPswd = New System.Windows.Forms.Label()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.txtPswd = New System.Windows.Forms.TextBox()
        Me.lblDatabaseName = New System.Windows.Forms.Label()
        Me.txtDataSource = New System.Windows.Forms.TextBox()
        Me.btnDataSource = New System.Windows.Forms.Button()
        Me.chkWindowsSecurity = New System.Windows.Forms.CheckBox()
        Me.cboDatabaseType = New System.Windows.Forms.ComboBox()
        Me.lblSchemaVersion = New System.Windows.Forms.Label()
        Me.cboSchemaVersion = New System.Windows.Forms.ComboBox()
        Me.lnkCreateScripts = New System.Windows.Forms.LinkLabel()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.tpSecurity = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgSecurity = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboDefaultRole = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tpProjOptions = New System.Windows.Forms.TabPage()
        Me.pgProjOptions = New System.Windows.Forms.PropertyGrid()
        Me.mnuPropertyGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCollapse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExpand = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpUserOptions = New System.Windows.Forms.TabPage()
        Me.pgUserOptions = New System.Windows.Forms.PropertyGrid()
        Me.tpAppOptions = New System.Windows.Forms.TabPage()
        Me.pgAppOptions = New System.Windows.Forms.PropertyGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lnkClearRecent = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRequestRole = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.tabMain.SuspendLayout()
        Me.tpDatabase.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tblConfig.SuspendLayout()
        Me.tpSecurity.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.dgSecurity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpProjOptions.SuspendLayout()
        Me.mnuPropertyGrid.SuspendLayout()
        Me.tpUserOptions.SuspendLayout()
        Me.tpAppOptions.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.Location = New System.Drawing.Point(345, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(2)
        Me.btnOK.Size = New System.Drawing.Size(61, 29)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = My.Resources.Resources.frmPrefs_InitializeComponent_OK
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(412, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Size = New System.Drawing.Size(57, 29)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = My.Resources.Resources.frmPrefs_InitializeComponent_Cancel
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tpDatabase)
        Me.tabMain.Controls.Add(Me.tpSecurity)
        Me.tabMain.Controls.Add(Me.tpProjOptions)
        Me.tabMain.Controls.Add(Me.tpUserOptions)
        Me.tabMain.Controls.Add(Me.tpAppOptions)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(8, 8)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(472, 498)
        Me.tabMain.TabIndex = 0
        '
        'tpDatabase
        '
        Me.tpDatabase.Controls.Add(Me.TableLayoutPanel3)
        Me.tpDatabase.Location = New System.Drawing.Point(4, 24)
        Me.tpDatabase.Name = "tpDatabase"
        Me.tpDatabase.Size = New System.Drawing.Size(464, 470)
        Me.tpDatabase.TabIndex = 0
        Me.tpDatabase.Text = My.Resources.Resources.frmPrefs_InitializeComponent_ProjectDatabase
        Me.tpDatabase.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox1, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.tblConfig, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblNotes, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnTest, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Padding = New System.Windows.Forms.Padding(6)
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(464, 470)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 406)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(446, 55)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Project Security"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.txtProjectPassword, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(440, 33)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'txtProjectPassword
        '
        Me.txtProjectPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtProjectPassword, resources.GetString("txtProjectPassword.HelpString"))
        Me.txtProjectPassword.Location = New System.Drawing.Point(332, 5)
        Me.txtProjectPassword.Name = "txtProjectPassword"
        Me.HelpProvider1.SetShowHelp(Me.txtProjectPassword, True)
        Me.txtProjectPassword.Size = New System.Drawing.Size(105, 23)
        Me.txtProjectPassword.TabIndex = 1
        Me.txtProjectPassword.UseSystemPasswordChar = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Super&visor Password (blank to disable security):"
        '
        'tblConfig
        '
        Me.tblConfig.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.AutoSize = True
        Me.tblConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblConfig.ColumnCount = 3
        Me.tblConfig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblConfig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblConfig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblConfig.Controls.Add(Me.cboMasterTable, 1, 7)
        Me.tblConfig.Controls.Add(Me.txtTimeout, 1, 8)
        Me.tblConfig.Controls.Add(Me.btnCreateMaster, 2, 7)
        Me.tblConfig.Controls.Add(Me.lblMasterTable, 0, 7)
        Me.tblConfig.Controls.Add(Me.lblDatabaseType, 0, 0)
        Me.tblConfig.Controls.Add(Me.lblTimeout, 0, 8)
        Me.tblConfig.Controls.Add(Me.lblDataSource, 0, 1)
        Me.tblConfig.Controls.Add(Me.lblUserName, 0, 3)
        Me.tblConfig.Controls.Add(Me.txtUserName, 1, 3)
        Me.tblConfig.Controls.Add(Me.btnDatabaseName, 2, 5)
        Me.tblConfig.Controls.Add(Me.lblPswd, 0, 4)
        Me.tblConfig.Controls.Add(Me.txtDatabaseName, 1, 5)
        Me.tblConfig.Controls.Add(Me.txtPswd, 1, 4)
        Me.tblConfig.Controls.Add(Me.lblDatabaseName, 0, 5)
        Me.tblConfig.Controls.Add(Me.txtDataSource, 1, 1)
        Me.tblConfig.Controls.Add(Me.btnDataSource, 2, 1)
        Me.tblConfig.Controls.Add(Me.chkWindowsSecurity, 0, 2)
        Me.tblConfig.Controls.Add(Me.cboDatabaseType, 1, 0)
        Me.tblConfig.Controls.Add(Me.lblSchemaVersion, 0, 6)
        Me.tblConfig.Controls.Add(Me.cboSchemaVersion, 1, 6)
        Me.tblConfig.Controls.Add(Me.lnkCreateScripts, 0, 9)
        Me.tblConfig.Location = New System.Drawing.Point(9, 9)
        Me.tblConfig.Name = "tblConfig"
        Me.tblConfig.RowCount = 11
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblConfig.Size = New System.Drawing.Size(446, 300)
        Me.tblConfig.TabIndex = 0
        '
        'cboMasterTable
        '
        Me.cboMasterTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMasterTable.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboMasterTable.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMasterTable, resources.GetString("cboMasterTable.HelpString"))
        Me.cboMasterTable.Location = New System.Drawing.Point(152, 207)
        Me.cboMasterTable.Name = "cboMasterTable"
        Me.HelpProvider1.SetShowHelp(Me.cboMasterTable, True)
        Me.cboMasterTable.Size = New System.Drawing.Size(230, 23)
        Me.cboMasterTable.TabIndex = 16
        '
        'txtTimeout
        '
        Me.txtTimeout.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.SetColumnSpan(Me.txtTimeout, 2)
        Me.txtTimeout.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.txtTimeout, resources.GetString("txtTimeout.HelpString"))
        Me.txtTimeout.Location = New System.Drawing.Point(152, 237)
        Me.txtTimeout.Name = "txtTimeout"
        Me.HelpProvider1.SetShowHelp(Me.txtTimeout, True)
        Me.txtTimeout.Size = New System.Drawing.Size(291, 23)
        Me.txtTimeout.TabIndex = 19
        '
        'btnCreateMaster
        '
        Me.btnCreateMaster.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateMaster.AutoSize = True
        Me.btnCreateMaster.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnCreateMaster, My.Resources.Resources.frmPrefs_InitializeComponent_ThisWillPromptYouForTheNameOfANewMasterTableWhichWillBeCreated)
        Me.btnCreateMaster.Location = New System.Drawing.Point(388, 206)
        Me.btnCreateMaster.Name = "btnCreateMaster"
        Me.HelpProvider1.SetShowHelp(Me.btnCreateMaster, True)
        Me.btnCreateMaster.Size = New System.Drawing.Size(55, 25)
        Me.btnCreateMaster.TabIndex = 17
        Me.btnCreateMaster.Text = My.Resources.Resources.frmPrefs_InitializeComponent_Create
        Me.btnCreateMaster.UseVisualStyleBackColor = True
        '
        'lblMasterTable
        '
        Me.lblMasterTable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMasterTable.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblMasterTable, My.Resources.Resources.frmPrefs_InitializeComponent_SelectTheNameOfTheDataTableWhichIsBeingDesignatedAsTheProjectSMasterTableExistingTablesAreShownInTheDropDownList)
        Me.lblMasterTable.Location = New System.Drawing.Point(3, 211)
        Me.lblMasterTable.Name = "lblMasterTable"
        Me.HelpProvider1.SetShowHelp(Me.lblMasterTable, True)
        Me.lblMasterTable.Size = New System.Drawing.Size(112, 15)
        Me.lblMasterTable.TabIndex = 15
        Me.lblMasterTable.Text = "&Master Table Name:"
        Me.lblMasterTable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatabaseType
        '
        Me.lblDatabaseType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDatabaseType.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDatabaseType, My.Resources.Resources.frmPrefs_InitializeComponent_SelectFromAListOfCurrentlySupportedDatabaseProvidersProvidersWhichWRDBSupportButThatHaveNotBeenInstalledAreSurroundedWithParentheses)
        Me.lblDatabaseType.Location = New System.Drawing.Point(3, 7)
        Me.lblDatabaseType.Name = "lblDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.lblDatabaseType, True)
        Me.lblDatabaseType.Size = New System.Drawing.Size(86, 15)
        Me.lblDatabaseType.TabIndex = 0
        Me.lblDatabaseType.Text = "Database &Type:"
        Me.lblDatabaseType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTimeout
        '
        Me.lblTimeout.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTimeout.AutoSize = True
        Me.lblTimeout.Location = New System.Drawing.Point(3, 241)
        Me.lblTimeout.Name = "lblTimeout"
        Me.lblTimeout.Size = New System.Drawing.Size(143, 15)
        Me.lblTimeout.TabIndex = 18
        Me.lblTimeout.Text = "Command Time&out (sec):"
        '
        'lblDataSource
        '
        Me.lblDataSource.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDataSource.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDataSource, "Depending on the type of database provider selected, this should be:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    Client-Server: IP address or URL for database server" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    File-Based: Full path and name of database file")
        Me.lblDataSource.Location = New System.Drawing.Point(3, 37)
        Me.lblDataSource.Name = "lblDataSource"
        Me.HelpProvider1.SetShowHelp(Me.lblDataSource, True)
        Me.lblDataSource.Size = New System.Drawing.Size(93, 15)
        Me.lblDataSource.TabIndex = 2
        Me.lblDataSource.Text = "&Directory Name:"
        Me.lblDataSource.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserName
        '
        Me.lblUserName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserName.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblUserName, "For those providers that support database security, user name assigned to the dat" & _
        "abase")
        Me.lblUserName.Location = New System.Drawing.Point(78, 92)
        Me.lblUserName.Name = "lblUserName"
        Me.HelpProvider1.SetShowHelp(Me.lblUserName, True)
        Me.lblUserName.Size = New System.Drawing.Size(68, 15)
        Me.lblUserName.TabIndex = 6
        Me.lblUserName.Text = "&User Name:"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.SetColumnSpan(Me.txtUserName, 2)
        Me.HelpProvider1.SetHelpString(Me.txtUserName, resources.GetString("txtUserName.HelpString"))
        Me.txtUserName.Location = New System.Drawing.Point(152, 88)
        Me.txtUserName.Name = "txtUserName"
        Me.HelpProvider1.SetShowHelp(Me.txtUserName, True)
        Me.txtUserName.Size = New System.Drawing.Size(291, 23)
        Me.txtUserName.TabIndex = 7
        '
        'btnDatabaseName
        '
        Me.btnDatabaseName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatabaseName.AutoSize = True
        Me.btnDatabaseName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnDatabaseName, "")
        Me.btnDatabaseName.Location = New System.Drawing.Point(388, 146)
        Me.btnDatabaseName.Name = "btnDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.btnDatabaseName, True)
        Me.btnDatabaseName.Size = New System.Drawing.Size(55, 25)
        Me.btnDatabaseName.TabIndex = 12
        Me.btnDatabaseName.Text = My.Resources.Resources.frmPrefs_InitializeComponent_BRowse
        Me.btnDatabaseName.UseVisualStyleBackColor = True
        Me.btnDatabaseName.Visible = False
        '
        'lblPswd
        '
        Me.lblPswd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPswd.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblPswd, "For those providers that support database security, password assigned to the datab" & _
        "ase")
        Me.lblPswd.Location = New System.Drawing.Point(86, 121)
        Me.lblPswd.Name = "lblPswd"
        Me.HelpProvider1.SetShowHelp(Me.lblPswd, True)
        Me.lblPswd.Size = New System.Drawing.Size(60, 15)
        Me.lblPswd.TabIndex = 8
        Me.lblPswd.Text = "&Password:"
        Me.lblPswd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtDatabaseName, "For client-server database providers, this is the name of the database that is st" & _
        "ored on the server (usually defined by the database DBA).")
        Me.txtDatabaseName.Location = New System.Drawing.Point(152, 147)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.txtDatabaseName, True)
        Me.txtDatabaseName.Size = New System.Drawing.Size(230, 23)
        Me.txtDatabaseName.TabIndex = 11
        '
        'txtPswd
        '
        Me.txtPswd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.SetColumnSpan(Me.txtPswd, 2)
        Me.HelpProvider1.SetHelpString(Me.txtPswd, resources.GetString("txtPswd.HelpString"))
        Me.txtPswd.Location = New System.Drawing.Point(152, 117)
        Me.txtPswd.Name = "txtPswd"
        Me.HelpProvider1.SetShowHelp(Me.txtPswd, True)
        Me.txtPswd.Size = New System.Drawing.Size(291, 23)
        Me.txtPswd.TabIndex = 9
        Me.txtPswd.UseSystemPasswordChar = True
        '
        'lblDatabaseName
        '
        Me.lblDatabaseName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDatabaseName.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDatabaseName, resources.GetString("lblDatabaseName.HelpString"))
        Me.lblDatabaseName.Location = New System.Drawing.Point(3, 151)
        Me.lblDatabaseName.Name = "lblDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.lblDatabaseName, True)
        Me.lblDatabaseName.Size = New System.Drawing.Size(93, 15)
        Me.lblDatabaseName.TabIndex = 10
        Me.lblDatabaseName.Text = "Database &Name:"
        Me.lblDatabaseName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDataSource
        '
        Me.txtDataSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataSource.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDataSource.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.HelpProvider1.SetHelpString(Me.txtDataSource, resources.GetString("txtDataSource.HelpString"))
        Me.txtDataSource.Location = New System.Drawing.Point(152, 33)
        Me.txtDataSource.Name = "txtDataSource"
        Me.HelpProvider1.SetShowHelp(Me.txtDataSource, True)
        Me.txtDataSource.Size = New System.Drawing.Size(230, 23)
        Me.txtDataSource.TabIndex = 3
        '
        'btnDataSource
        '
        Me.btnDataSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDataSource.AutoSize = True
        Me.btnDataSource.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDataSource.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnDataSource, "This will open the file browser. Browse to select an existing database file. If yo" & _
        "u select a new one, you will be asked to confirm that you want to create it.")
        Me.btnDataSource.Location = New System.Drawing.Point(388, 32)
        Me.btnDataSource.Name = "btnDataSource"
        Me.HelpProvider1.SetShowHelp(Me.btnDataSource, True)
        Me.btnDataSource.Size = New System.Drawing.Size(55, 25)
        Me.btnDataSource.TabIndex = 4
        Me.btnDataSource.Text = My.Resources.Resources.frmPrefs_InitializeComponent_Browse2
        Me.btnDataSource.UseVisualStyleBackColor = True
        '
        'chkWindowsSecurity
        '
        Me.chkWindowsSecurity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkWindowsSecurity.AutoSize = True
        Me.tblConfig.SetColumnSpan(Me.chkWindowsSecurity, 3)
        Me.HelpProvider1.SetHelpString(Me.chkWindowsSecurity, "When checked, the server database used Windows NT integrated security for authent" & _
        "ication; otherwise you must enter a username and password.")
        Me.chkWindowsSecurity.Location = New System.Drawing.Point(3, 63)
        Me.chkWindowsSecurity.Name = "chkWindowsSecurity"
        Me.HelpProvider1.SetShowHelp(Me.chkWindowsSecurity, True)
        Me.chkWindowsSecurity.Size = New System.Drawing.Size(199, 19)
        Me.chkWindowsSecurity.TabIndex = 5
        Me.chkWindowsSecurity.Text = My.Resources.Resources.frmPrefs_InitializeComponent_UseWindowsIntegratedSecurity
        Me.chkWindowsSecurity.UseVisualStyleBackColor = True
        '
        'cboDatabaseType
        '
        Me.cboDatabaseType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.SetColumnSpan(Me.cboDatabaseType, 2)
        Me.cboDatabaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboDatabaseType, resources.GetString("cboDatabaseType.HelpString"))
        Me.cboDatabaseType.Location = New System.Drawing.Point(152, 3)
        Me.cboDatabaseType.MaxDropDownItems = 10
        Me.cboDatabaseType.Name = "cboDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.cboDatabaseType, True)
        Me.cboDatabaseType.Size = New System.Drawing.Size(291, 23)
        Me.cboDatabaseType.TabIndex = 1
        '
        'lblSchemaVersion
        '
        Me.lblSchemaVersion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSchemaVersion.AutoSize = True
        Me.lblSchemaVersion.Location = New System.Drawing.Point(3, 181)
        Me.lblSchemaVersion.Name = "lblSchemaVersion"
        Me.lblSchemaVersion.Size = New System.Drawing.Size(93, 15)
        Me.lblSchemaVersion.TabIndex = 13
        Me.lblSchemaVersion.Text = "&Schema Version:"
        Me.lblSchemaVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSchemaVersion
        '
        Me.cboSchemaVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.SetColumnSpan(Me.cboSchemaVersion, 2)
        Me.cboSchemaVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSchemaVersion.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboSchemaVersion.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboSchemaVersion, "Select the desired schema version to use. You can use an older schema version to " & _
        "provide compatibility with older versions of WRDB.")
        Me.cboSchemaVersion.Location = New System.Drawing.Point(152, 177)
        Me.cboSchemaVersion.Name = "cboSchemaVersion"
        Me.HelpProvider1.SetShowHelp(Me.cboSchemaVersion, True)
        Me.cboSchemaVersion.Size = New System.Drawing.Size(291, 23)
        Me.cboSchemaVersion.TabIndex = 14
        '
        'lnkCreateScripts
        '
        Me.lnkCreateScripts.AutoSize = True
        Me.tblConfig.SetColumnSpan(Me.lnkCreateScripts, 3)
        Me.HelpProvider1.SetHelpString(Me.lnkCreateScripts, resources.GetString("lnkCreateScripts.HelpString"))
        Me.lnkCreateScripts.Location = New System.Drawing.Point(3, 263)
        Me.lnkCreateScripts.Name = "lnkCreateScripts"
        Me.lnkCreateScripts.Padding = New System.Windows.Forms.Padding(0, 8, 0, 8)
        Me.HelpProvider1.SetShowHelp(Me.lnkCreateScripts, True)
        Me.lnkCreateScripts.Size = New System.Drawing.Size(191, 31)
        Me.lnkCreateScripts.TabIndex = 20
        Me.lnkCreateScripts.TabStop = True
        Me.lnkCreateScripts.Text = "Save SQL Scripts to create all tables"
        '
        'lblNotes
        '
        Me.lblNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNotes.BackColor = System.Drawing.SystemColors.Info
        Me.lblNotes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNotes.Location = New System.Drawing.Point(9, 312)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(446, 60)
        Me.lblNotes.TabIndex = 1
        Me.lblNotes.Text = resources.GetString("lblNotes.Text")
        Me.lblNotes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnTest
        '
        Me.btnTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTest.AutoSize = True
        Me.btnTest.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnTest.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnTest, resources.GetString("btnTest.HelpString"))
        Me.btnTest.Location = New System.Drawing.Point(352, 375)
        Me.btnTest.Name = "btnTest"
        Me.HelpProvider1.SetShowHelp(Me.btnTest, True)
        Me.btnTest.Size = New System.Drawing.Size(103, 25)
        Me.btnTest.TabIndex = 2
        Me.btnTest.Text = My.Resources.Resources.frmPrefs_InitializeComponent_TestConnection
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'tpSecurity
        '
        Me.tpSecurity.Controls.Add(Me.TableLayoutPanel4)
        Me.tpSecurity.Location = New System.Drawing.Point(4, 24)
        Me.tpSecurity.Name = "tpSecurity"
        Me.tpSecurity.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSecurity.Size = New System.Drawing.Size(464, 470)
        Me.tpSecurity.TabIndex = 3
        Me.tpSecurity.Text = My.Resources.Resources.frmPrefs_InitializeComponent_Security
        Me.tpSecurity.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.dgSecurity, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cboDefaultRole, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(458, 464)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'dgSecurity
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgSecurity.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgSecurity.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel4.SetColumnSpan(Me.dgSecurity, 2)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgSecurity.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgSecurity, resources.GetString("dgSecurity.HelpString"))
        Me.dgSecurity.Location = New System.Drawing.Point(3, 155)
        Me.dgSecurity.Name = "dgSecurity"
        Me.dgSecurity.RowHeadersWidth = 62
        Me.HelpProvider1.SetShowHelp(Me.dgSecurity, True)
        Me.dgSecurity.Size = New System.Drawing.Size(452, 277)
        Me.dgSecurity.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 442)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(189, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "&Default role assigned to new users:"
        '
        'cboDefaultRole
        '
        Me.cboDefaultRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultRole.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboDefaultRole, resources.GetString("cboDefaultRole.HelpString"))
        Me.cboDefaultRole.Location = New System.Drawing.Point(345, 438)
        Me.cboDefaultRole.Name = "cboDefaultRole"
        Me.HelpProvider1.SetShowHelp(Me.cboDefaultRole, True)
        Me.cboDefaultRole.Size = New System.Drawing.Size(110, 23)
        Me.cboDefaultRole.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Info
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(452, 152)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'tpProjOptions
        '
        Me.tpProjOptions.Controls.Add(Me.pgProjOptions)
        Me.tpProjOptions.Location = New System.Drawing.Point(4, 24)
        Me.tpProjOptions.Name = "tpProjOptions"
        Me.tpProjOptions.Size = New System.Drawing.Size(464, 470)
        Me.tpProjOptions.TabIndex = 1
        Me.tpProjOptions.Text = My.Resources.Resources.frmPrefs_InitializeComponent_ProjectOptions
        Me.tpProjOptions.UseVisualStyleBackColor = True
        '
        'pgProjOptions
        '
        Me.pgProjOptions.ContextMenuStrip = Me.mnuPropertyGrid
        Me.pgProjOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.pgProjOptions, "This property grid contains project-specific preference settings; as you highligh" & _
        "t each item, a description is shown below the grid.")
        Me.pgProjOptions.Location = New System.Drawing.Point(0, 0)
        Me.pgProjOptions.Name = "pgProjOptions"
        Me.HelpProvider1.SetShowHelp(Me.pgProjOptions, True)
        Me.pgProjOptions.Size = New System.Drawing.Size(464, 470)
        Me.pgProjOptions.TabIndex = 0
        Me.pgProjOptions.ToolbarVisible = False
        '
        'mnuPropertyGrid
        '
        Me.mnuPropertyGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCollapse, Me.mnuExpand})
        Me.mnuPropertyGrid.Name = "mnuPropertyGrid"
        Me.mnuPropertyGrid.Size = New System.Drawing.Size(169, 48)
        '
        'mnuCollapse
        '
        Me.mnuCollapse.Name = "mnuCollapse"
        Me.mnuCollapse.Size = New System.Drawing.Size(168, 22)
        Me.mnuCollapse.Text = My.Resources.Resources.frmPrefs_InitializeComponent_CollapseAllItems
        '
        'mnuExpand
        '
        Me.mnuExpand.Name = "mnuExpand"
        Me.mnuExpand.Size = New System.Drawing.Size(168, 22)
        Me.mnuExpand.Text = My.Resources.Resources.frmPrefs_InitializeComponent_ExpandAllItems
        '
        'tpUserOptions
        '
        Me.tpUserOptions.Controls.Add(Me.pgUserOptions)
        Me.tpUserOptions.Location = New System.Drawing.Point(4, 24)
        Me.tpUserOptions.Name = "tpUserOptions"
        Me.tpUserOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUserOptions.Size = New System.Drawing.Size(464, 470)
        Me.tpUserOptions.TabIndex = 4
        Me.tpUserOptions.Text = My.Resources.Resources.frmPrefs_InitializeComponent_UserOptions
        Me.tpUserOptions.UseVisualStyleBackColor = True
        '
        'pgUserOptions
        '
        Me.pgUserOptions.ContextMenuStrip = Me.mnuPropertyGrid
        Me.pgUserOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.pgUserOptions, "This property grid contains user preference settings; as you highlight each item," & _
        " a description is shown below the grid.")
        Me.pgUserOptions.Location = New System.Drawing.Point(3, 3)
        Me.pgUserOptions.Name = "pgUserOptions"
        Me.HelpProvider1.SetShowHelp(Me.pgUserOptions, True)
        Me.pgUserOptions.Size = New System.Drawing.Size(458, 464)
        Me.pgUserOptions.TabIndex = 0
        Me.pgUserOptions.ToolbarVisible = False
        '
        'tpAppOptions
        '
        Me.tpAppOptions.BackColor = System.Drawing.Color.Transparent
        Me.tpAppOptions.Controls.Add(Me.pgAppOptions)
        Me.tpAppOptions.Controls.Add(Me.TableLayoutPanel1)
        Me.tpAppOptions.Location = New System.Drawing.Point(4, 24)
        Me.tpAppOptions.Name = "tpAppOptions"
        Me.tpAppOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAppOptions.Size = New System.Drawing.Size(464, 470)
        Me.tpAppOptions.TabIndex = 2
        Me.tpAppOptions.Text = My.Resources.Resources.frmPrefs_InitializeComponent_ApplicationOptions
        Me.tpAppOptions.UseVisualStyleBackColor = True
        '
        'pgAppOptions
        '
        Me.pgAppOptions.ContextMenuStrip = Me.mnuPropertyGrid
        Me.pgAppOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.pgAppOptions, "This property grid contains both global application preference settings associate" & _
        "d with the current user; as you highlight each item, a description is shown belo" & _
        "w the grid.")
        Me.pgAppOptions.Location = New System.Drawing.Point(3, 3)
        Me.pgAppOptions.Name = "pgAppOptions"
        Me.HelpProvider1.SetShowHelp(Me.pgAppOptions, True)
        Me.pgAppOptions.Size = New System.Drawing.Size(458, 441)
        Me.pgAppOptions.TabIndex = 0
        Me.pgAppOptions.ToolbarVisible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lnkClearRecent, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 444)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(458, 23)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'lnkClearRecent
        '
        Me.lnkClearRecent.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkClearRecent.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkClearRecent, resources.GetString("lnkClearRecent.HelpString"))
        Me.lnkClearRecent.Location = New System.Drawing.Point(142, 4)
        Me.lnkClearRecent.Name = "lnkClearRecent"
        Me.HelpProvider1.SetShowHelp(Me.lnkClearRecent, True)
        Me.lnkClearRecent.Size = New System.Drawing.Size(313, 15)
        Me.lnkClearRecent.TabIndex = 0
        Me.lnkClearRecent.TabStop = True
        Me.lnkClearRecent.Text = "Reset Application Options, Recent Lists and Info Messages"
        '
        'btnLogin
        '
        Me.btnLogin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnLogin.AutoSize = True
        Me.btnLogin.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnLogin.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnLogin, resources.GetString("btnLogin.HelpString"))
        Me.btnLogin.Image = My.Resources.Resources.PrimaryKeyHS
        Me.btnLogin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogin.Location = New System.Drawing.Point(79, 3)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnLogin, True)
        Me.btnLogin.Size = New System.Drawing.Size(63, 29)
        Me.btnLogin.TabIndex = 1
        Me.btnLogin.Text = My.Resources.Resources.frmPrefs_InitializeComponent_Login
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Display the Help manual.")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(3, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(70, 29)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = My.Resources.Resources.frmPrefs_InitializeComponent_Help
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
        'btnRequestRole
        '
        Me.btnRequestRole.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRequestRole.AutoSize = True
        Me.btnRequestRole.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRequestRole.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnRequestRole, "Send a message to the Project Supervisor requesting that you be assigned a new ro" & _
        "le (e.g., change from Read-Only to Standard)")
        Me.btnRequestRole.Image = My.Resources.Resources.EnvelopeHS
        Me.btnRequestRole.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRequestRole.Location = New System.Drawing.Point(148, 3)
        Me.btnRequestRole.Name = "btnRequestRole"
        Me.btnRequestRole.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnRequestRole, True)
        Me.btnRequestRole.Size = New System.Drawing.Size(75, 29)
        Me.btnRequestRole.TabIndex = 2
        Me.btnRequestRole.Text = My.Resources.Resources.frmPrefs_InitializeComponent_Request
        Me.btnRequestRole.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 6
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnRequestRole, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnCancel, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnLogin, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnOK, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblStatus, 3, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(8, 506)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(472, 36)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoEllipsis = True
        Me.lblStatus.Location = New System.Drawing.Point(229, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(110, 36)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.Text = "lblStatus"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.Visible = False
        '
        'frmPrefs
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(488, 550)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(504, 589)
        Me.Name = "frmPrefs"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preferences"
        Me.tabMain.ResumeLayout(False)
        Me.tpDatabase.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tblConfig.ResumeLayout(False)
        Me.tblConfig.PerformLayout()
        Me.tpSecurity.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.dgSecurity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpProjOptions.ResumeLayout(False)
        Me.mnuPropertyGrid.ResumeLayout(False)
        Me.tpUserOptions.ResumeLayout(False)
        Me.tpAppOptions.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
