<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnect))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.txtPswd = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.lblPswd = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtDataSource = New System.Windows.Forms.TextBox()
        Me.lblDatabaseName = New System.Windows.Forms.Label()
        Me.lblDataSource = New System.Windows.Forms.Label()
        Me.cboDatabaseType = New System.Windows.Forms.ComboBox()
        Me.lblDatabaseType = New System.Windows.Forms.Label()
        Me.cboConnectionName = New System.Windows.Forms.ComboBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.cboTables = New System.Windows.Forms.ComboBox()
        Me.chkPermanent = New System.Windows.Forms.CheckBox()
        Me.btnNewTable = New System.Windows.Forms.Button()
        Me.btnDeleteTable = New System.Windows.Forms.Button()
        Me.btnEditTable = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTables = New System.Windows.Forms.Label()
        Me.tblPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnViewSQL = New System.Windows.Forms.Button()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.tblPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkWindowsSecurity = New System.Windows.Forms.CheckBox()
        Me.tblPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tblPanel1.SuspendLayout()
        Me.tblPanel3.SuspendLayout()
        Me.tblPanel5.SuspendLayout()
        Me.tblPanel4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnOK.Location = New System.Drawing.Point(666, 34)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(103, 34)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.btnCancel.Location = New System.Drawing.Point(775, 34)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(103, 34)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnTest
        '
        Me.btnTest.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnTest.AutoSize = True
        Me.btnTest.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnTest.BackColor = System.Drawing.Color.Transparent
        Me.btnTest.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider1.SetHelpString(Me.btnTest, "Attempts to make a connection to the specified database and confirms the correctne" &
        "ss of your settings.")
        Me.btnTest.Location = New System.Drawing.Point(750, 193)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnTest, True)
        Me.btnTest.Size = New System.Drawing.Size(128, 34)
        Me.btnTest.TabIndex = 13
        Me.btnTest.Text = "&Test Connection"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'txtPswd
        '
        Me.txtPswd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtPswd, "Enter the password assigned to the database.")
        Me.txtPswd.Location = New System.Drawing.Point(587, 160)
        Me.txtPswd.Name = "txtPswd"
        Me.HelpProvider1.SetShowHelp(Me.txtPswd, True)
        Me.txtPswd.Size = New System.Drawing.Size(291, 27)
        Me.txtPswd.TabIndex = 12
        Me.txtPswd.UseSystemPasswordChar = True
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtUserName, "Enter the user name assigned to the database.")
        Me.txtUserName.Location = New System.Drawing.Point(165, 160)
        Me.txtUserName.Name = "txtUserName"
        Me.HelpProvider1.SetShowHelp(Me.txtUserName, True)
        Me.txtUserName.Size = New System.Drawing.Size(291, 27)
        Me.txtUserName.TabIndex = 10
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtDatabaseName, "This is the name of the database that is stored on the server (usually defined by " &
        "the database DBA).")
        Me.txtDatabaseName.Location = New System.Drawing.Point(587, 97)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.txtDatabaseName, True)
        Me.txtDatabaseName.Size = New System.Drawing.Size(291, 27)
        Me.txtDatabaseName.TabIndex = 7
        '
        'lblPswd
        '
        Me.lblPswd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPswd.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblPswd, "For those providers that support database security, password assigned to the datab" &
        "ase")
        Me.lblPswd.Location = New System.Drawing.Point(508, 163)
        Me.lblPswd.Name = "lblPswd"
        Me.HelpProvider1.SetShowHelp(Me.lblPswd, True)
        Me.lblPswd.Size = New System.Drawing.Size(73, 20)
        Me.lblPswd.TabIndex = 11
        Me.lblPswd.Text = "&Password:"
        Me.lblPswd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUserName
        '
        Me.lblUserName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserName.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblUserName, "For those providers that support database security, user name assigned to the data" &
        "base")
        Me.lblUserName.Location = New System.Drawing.Point(74, 163)
        Me.lblUserName.Name = "lblUserName"
        Me.HelpProvider1.SetShowHelp(Me.lblUserName, True)
        Me.lblUserName.Size = New System.Drawing.Size(85, 20)
        Me.lblUserName.TabIndex = 9
        Me.lblUserName.Text = "&User Name:"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDataSource
        '
        Me.txtDataSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataSource.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDataSource.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.HelpProvider1.SetHelpString(Me.txtDataSource, "Enter the IP address (e.g., 192.0.0.79) or URL (e.g., www.myoracle.com) for the da" &
        "tabase server")
        Me.txtDataSource.Location = New System.Drawing.Point(165, 97)
        Me.txtDataSource.Name = "txtDataSource"
        Me.HelpProvider1.SetShowHelp(Me.txtDataSource, True)
        Me.txtDataSource.Size = New System.Drawing.Size(291, 27)
        Me.txtDataSource.TabIndex = 5
        '
        'lblDatabaseName
        '
        Me.lblDatabaseName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDatabaseName.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDatabaseName, resources.GetString("lblDatabaseName.HelpString"))
        Me.lblDatabaseName.Location = New System.Drawing.Point(462, 100)
        Me.lblDatabaseName.Name = "lblDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.lblDatabaseName, True)
        Me.lblDatabaseName.Size = New System.Drawing.Size(119, 20)
        Me.lblDatabaseName.TabIndex = 6
        Me.lblDatabaseName.Text = "Database &Name:"
        Me.lblDatabaseName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDataSource
        '
        Me.lblDataSource.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataSource.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDataSource, resources.GetString("lblDataSource.HelpString"))
        Me.lblDataSource.Location = New System.Drawing.Point(3, 100)
        Me.lblDataSource.Name = "lblDataSource"
        Me.HelpProvider1.SetShowHelp(Me.lblDataSource, True)
        Me.lblDataSource.Size = New System.Drawing.Size(156, 20)
        Me.lblDataSource.TabIndex = 4
        Me.lblDataSource.Text = "&Server Name/Address:"
        Me.lblDataSource.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDatabaseType
        '
        Me.cboDatabaseType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPanel5.SetColumnSpan(Me.cboDatabaseType, 3)
        Me.cboDatabaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboDatabaseType, "Select from a list of currently supported client/server database providers (that " &
        "is, the type of database server the data will be stored on).")
        Me.cboDatabaseType.Location = New System.Drawing.Point(165, 63)
        Me.cboDatabaseType.MaxDropDownItems = 10
        Me.cboDatabaseType.Name = "cboDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.cboDatabaseType, True)
        Me.cboDatabaseType.Size = New System.Drawing.Size(713, 28)
        Me.cboDatabaseType.TabIndex = 3
        '
        'lblDatabaseType
        '
        Me.lblDatabaseType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDatabaseType.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDatabaseType, "Select from a list of currently supported database providers; providers which WRD" &
        "B support but that have not been installed are surrounded with parentheses.")
        Me.lblDatabaseType.Location = New System.Drawing.Point(3, 67)
        Me.lblDatabaseType.Name = "lblDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.lblDatabaseType, True)
        Me.lblDatabaseType.Size = New System.Drawing.Size(110, 20)
        Me.lblDatabaseType.TabIndex = 2
        Me.lblDatabaseType.Text = "&Database Type:"
        Me.lblDatabaseType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboConnectionName
        '
        Me.cboConnectionName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboConnectionName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnectionName.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboConnectionName, "Select previously created connection name from drop-down list or click New to crea" &
        "te a new one.")
        Me.cboConnectionName.Location = New System.Drawing.Point(3, 16)
        Me.cboConnectionName.Name = "cboConnectionName"
        Me.HelpProvider1.SetShowHelp(Me.cboConnectionName, True)
        Me.cboConnectionName.Size = New System.Drawing.Size(564, 28)
        Me.cboConnectionName.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNew.AutoSize = True
        Me.btnNew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnNew, "Create a new database connection; you will first be prompted to provide a connect" &
        "ion name.")
        Me.btnNew.Location = New System.Drawing.Point(573, 13)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnNew, True)
        Me.btnNew.Size = New System.Drawing.Size(70, 34)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = " &New... "
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDelete.AutoSize = True
        Me.btnDelete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnDelete, "Delete the currently selected connection information.")
        Me.btnDelete.Location = New System.Drawing.Point(649, 13)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnDelete, True)
        Me.btnDelete.Size = New System.Drawing.Size(67, 34)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "D&elete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'cboTables
        '
        Me.cboTables.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboTables, resources.GetString("cboTables.HelpString"))
        Me.cboTables.Location = New System.Drawing.Point(157, 6)
        Me.cboTables.MaxDropDownItems = 10
        Me.cboTables.Name = "cboTables"
        Me.HelpProvider1.SetShowHelp(Me.cboTables, True)
        Me.cboTables.Size = New System.Drawing.Size(500, 28)
        Me.cboTables.Sorted = True
        Me.cboTables.TabIndex = 1
        '
        'chkPermanent
        '
        Me.chkPermanent.AutoSize = True
        Me.tblPanel4.SetColumnSpan(Me.chkPermanent, 5)
        Me.chkPermanent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.chkPermanent, resources.GetString("chkPermanent.HelpString"))
        Me.chkPermanent.Location = New System.Drawing.Point(3, 43)
        Me.chkPermanent.Name = "chkPermanent"
        Me.HelpProvider1.SetShowHelp(Me.chkPermanent, True)
        Me.chkPermanent.Size = New System.Drawing.Size(875, 24)
        Me.chkPermanent.TabIndex = 5
        Me.chkPermanent.Text = "Create &Permanent WRDB Working Table"
        Me.chkPermanent.UseVisualStyleBackColor = True
        '
        'btnNewTable
        '
        Me.btnNewTable.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNewTable.AutoSize = True
        Me.btnNewTable.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnNewTable, "Open the field mapping form to map external table fields to WRDB fields (and indic" &
        "ate which stations and parameters you want to import).")
        Me.btnNewTable.Location = New System.Drawing.Point(735, 3)
        Me.btnNewTable.Name = "btnNewTable"
        Me.btnNewTable.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnNewTable, True)
        Me.btnNewTable.Size = New System.Drawing.Size(70, 34)
        Me.btnNewTable.TabIndex = 3
        Me.btnNewTable.Text = " Ne&w... "
        Me.btnNewTable.UseVisualStyleBackColor = True
        '
        'btnDeleteTable
        '
        Me.btnDeleteTable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDeleteTable.AutoSize = True
        Me.btnDeleteTable.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnDeleteTable, "Delete field mappings and station/parameter selections for the currently selected " &
        "table. This does NOT delete any tables.")
        Me.btnDeleteTable.Location = New System.Drawing.Point(811, 3)
        Me.btnDeleteTable.Name = "btnDeleteTable"
        Me.btnDeleteTable.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnDeleteTable, True)
        Me.btnDeleteTable.Size = New System.Drawing.Size(67, 34)
        Me.btnDeleteTable.TabIndex = 4
        Me.btnDeleteTable.Text = "De&lete"
        Me.btnDeleteTable.UseVisualStyleBackColor = True
        '
        'btnEditTable
        '
        Me.btnEditTable.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnEditTable.AutoSize = True
        Me.btnEditTable.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnEditTable, "Open the field mapping form to edit the mapping of external table fields to WRDB " &
        "fields (and indicate which stations and parameters you want to import).")
        Me.btnEditTable.Location = New System.Drawing.Point(663, 3)
        Me.btnEditTable.Name = "btnEditTable"
        Me.btnEditTable.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnEditTable, True)
        Me.btnEditTable.Size = New System.Drawing.Size(66, 34)
        Me.btnEditTable.TabIndex = 2
        Me.btnEditTable.Text = " &Edit... "
        Me.btnEditTable.UseVisualStyleBackColor = True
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
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "&Connection Name:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTables
        '
        Me.lblTables.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTables.AutoSize = True
        Me.lblTables.Location = New System.Drawing.Point(3, 10)
        Me.lblTables.Name = "lblTables"
        Me.lblTables.Size = New System.Drawing.Size(148, 20)
        Me.lblTables.TabIndex = 0
        Me.lblTables.Text = "&Table Configurations:"
        '
        'tblPanel1
        '
        Me.tblPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPanel1.ColumnCount = 3
        Me.tblPanel5.SetColumnSpan(Me.tblPanel1, 3)
        Me.tblPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tblPanel1.Controls.Add(Me.btnDelete, 2, 0)
        Me.tblPanel1.Controls.Add(Me.cboConnectionName, 0, 0)
        Me.tblPanel1.Controls.Add(Me.btnNew, 1, 0)
        Me.tblPanel1.Location = New System.Drawing.Point(162, 0)
        Me.tblPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.tblPanel1.Name = "tblPanel1"
        Me.tblPanel1.RowCount = 1
        Me.tblPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel1.Size = New System.Drawing.Size(719, 60)
        Me.tblPanel1.TabIndex = 1
        '
        'tblPanel3
        '
        Me.tblPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPanel3.AutoSize = True
        Me.tblPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblPanel3.ColumnCount = 4
        Me.tblPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel3.Controls.Add(Me.btnViewSQL, 0, 0)
        Me.tblPanel3.Controls.Add(Me.btnOK, 2, 0)
        Me.tblPanel3.Controls.Add(Me.btnCancel, 3, 0)
        Me.tblPanel3.Controls.Add(Me.lblProgress, 1, 0)
        Me.tblPanel3.Location = New System.Drawing.Point(3, 355)
        Me.tblPanel3.Name = "tblPanel3"
        Me.tblPanel3.RowCount = 1
        Me.tblPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel3.Size = New System.Drawing.Size(881, 102)
        Me.tblPanel3.TabIndex = 2
        '
        'btnViewSQL
        '
        Me.btnViewSQL.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnViewSQL.Location = New System.Drawing.Point(3, 33)
        Me.btnViewSQL.Name = "btnViewSQL"
        Me.btnViewSQL.Size = New System.Drawing.Size(104, 35)
        Me.btnViewSQL.TabIndex = 0
        Me.btnViewSQL.Text = "View S&QL"
        Me.btnViewSQL.UseVisualStyleBackColor = True
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(113, 41)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(74, 20)
        Me.lblProgress.TabIndex = 1
        Me.lblProgress.Text = "Progress..."
        Me.lblProgress.Visible = False
        '
        'tblPanel5
        '
        Me.tblPanel5.AutoSize = True
        Me.tblPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblPanel5.ColumnCount = 4
        Me.tblPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel5.Controls.Add(Me.Label2, 0, 0)
        Me.tblPanel5.Controls.Add(Me.lblDataSource, 0, 2)
        Me.tblPanel5.Controls.Add(Me.txtDataSource, 1, 2)
        Me.tblPanel5.Controls.Add(Me.lblDatabaseName, 2, 2)
        Me.tblPanel5.Controls.Add(Me.btnTest, 3, 5)
        Me.tblPanel5.Controls.Add(Me.txtDatabaseName, 3, 2)
        Me.tblPanel5.Controls.Add(Me.cboDatabaseType, 1, 1)
        Me.tblPanel5.Controls.Add(Me.lblUserName, 0, 4)
        Me.tblPanel5.Controls.Add(Me.lblDatabaseType, 0, 1)
        Me.tblPanel5.Controls.Add(Me.txtUserName, 1, 4)
        Me.tblPanel5.Controls.Add(Me.txtPswd, 3, 4)
        Me.tblPanel5.Controls.Add(Me.lblPswd, 2, 4)
        Me.tblPanel5.Controls.Add(Me.tblPanel1, 1, 0)
        Me.tblPanel5.Controls.Add(Me.chkWindowsSecurity, 0, 3)
        Me.tblPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPanel5.Location = New System.Drawing.Point(3, 23)
        Me.tblPanel5.Name = "tblPanel5"
        Me.tblPanel5.RowCount = 7
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel5.Size = New System.Drawing.Size(881, 230)
        Me.tblPanel5.TabIndex = 0
        '
        'chkWindowsSecurity
        '
        Me.chkWindowsSecurity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkWindowsSecurity.AutoSize = True
        Me.tblPanel5.SetColumnSpan(Me.chkWindowsSecurity, 4)
        Me.chkWindowsSecurity.Location = New System.Drawing.Point(3, 130)
        Me.chkWindowsSecurity.Name = "chkWindowsSecurity"
        Me.chkWindowsSecurity.Size = New System.Drawing.Size(249, 24)
        Me.chkWindowsSecurity.TabIndex = 8
        Me.chkWindowsSecurity.Text = "Use &Windows Integrated Security"
        Me.chkWindowsSecurity.UseVisualStyleBackColor = True
        '
        'tblPanel4
        '
        Me.tblPanel4.AutoSize = True
        Me.tblPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblPanel4.ColumnCount = 5
        Me.tblPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel4.Controls.Add(Me.btnDeleteTable, 4, 0)
        Me.tblPanel4.Controls.Add(Me.lblTables, 0, 0)
        Me.tblPanel4.Controls.Add(Me.btnNewTable, 3, 0)
        Me.tblPanel4.Controls.Add(Me.cboTables, 1, 0)
        Me.tblPanel4.Controls.Add(Me.chkPermanent, 0, 1)
        Me.tblPanel4.Controls.Add(Me.btnEditTable, 2, 0)
        Me.tblPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPanel4.Location = New System.Drawing.Point(3, 279)
        Me.tblPanel4.Name = "tblPanel4"
        Me.tblPanel4.RowCount = 2
        Me.tblPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel4.Size = New System.Drawing.Size(881, 70)
        Me.tblPanel4.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tblPanel5, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tblPanel4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.tblPanel3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(887, 460)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point)
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(218, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Database Connection Settings"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point)
        Me.Label3.Location = New System.Drawing.Point(3, 256)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(190, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Table Connection Settings"
        '
        'frmConnect
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 20)
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(887, 460)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open External Database"
        Me.tblPanel1.ResumeLayout(False)
        Me.tblPanel1.PerformLayout()
        Me.tblPanel3.ResumeLayout(False)
        Me.tblPanel3.PerformLayout()
        Me.tblPanel5.ResumeLayout(False)
        Me.tblPanel5.PerformLayout()
        Me.tblPanel4.ResumeLayout(False)
        Me.tblPanel4.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents btnTest As Button
    Friend WithEvents txtPswd As TextBox
    Friend WithEvents txtUserName As TextBox
    Friend WithEvents txtDatabaseName As TextBox
    Friend WithEvents lblPswd As Label
    Friend WithEvents lblUserName As Label
    Friend WithEvents txtDataSource As TextBox
    Friend WithEvents lblDatabaseName As Label
    Friend WithEvents lblDataSource As Label
    Friend WithEvents cboDatabaseType As ComboBox
    Friend WithEvents lblDatabaseType As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cboConnectionName As ComboBox
    Friend WithEvents btnNew As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents cboTables As ComboBox
    Friend WithEvents lblTables As Label
    Friend WithEvents btnNewTable As Button
    Friend WithEvents btnDeleteTable As Button
    Friend WithEvents tblPanel1 As TableLayoutPanel
    Friend WithEvents tblPanel3 As TableLayoutPanel
    Friend WithEvents chkPermanent As CheckBox
    Friend WithEvents tblPanel5 As TableLayoutPanel
    Friend WithEvents tblPanel4 As TableLayoutPanel
    Friend WithEvents btnEditTable As Button
    Friend WithEvents chkWindowsSecurity As CheckBox
    Friend WithEvents lblProgress As Label
    Friend WithEvents btnViewSQL As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
End Class
