<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewProject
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewProject))
        Me.chkShowStartup = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblProjectName = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblNumTables = New System.Windows.Forms.Label()
        Me.lblNumRecords = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblProvider = New System.Windows.Forms.Label()
        Me.lblStations = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblConfigFile = New System.Windows.Forms.Label()
        Me.lblWorkspaceName = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblSchemaVersion = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOpenWorking = New WRDB.Controls.SplitButton()
        Me.mnuOpenWorking = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOpenMaster = New WRDB.Controls.SplitButton()
        Me.mnuOpenMaster = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnOtherTasks = New System.Windows.Forms.Button()
        Me.btnExplore = New System.Windows.Forms.Button()
        Me.btnOpenSupport = New WRDB.Controls.SplitButton()
        Me.btnOpenProject = New WRDB.Controls.SplitButton()
        Me.mnuOpenProject = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnPrefs = New WRDB.Controls.SplitButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblDataSource = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkShowStartup
        '
        Me.chkShowStartup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowStartup.AutoSize = True
        Me.chkShowStartup.Checked = True
        Me.chkShowStartup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkShowStartup, 2)
        Me.HelpProvider1.SetHelpString(Me.chkShowStartup, "If you uncheck this, this Welcome screen will no longer be displayed when you sta" &
        "rt WRDB; you can reenable it in Project Preferences")
        Me.chkShowStartup.Location = New System.Drawing.Point(3, 391)
        Me.chkShowStartup.Name = "chkShowStartup"
        Me.HelpProvider1.SetShowHelp(Me.chkShowStartup, True)
        Me.chkShowStartup.Size = New System.Drawing.Size(264, 19)
        Me.chkShowStartup.TabIndex = 4
        Me.chkShowStartup.Text = "Show this screen when selecting new Project."
        Me.chkShowStartup.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblProjectName, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDescription, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNumTables, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNumRecords, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblProvider, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStations, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblConfigFile, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblWorkspaceName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSchemaVersion, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDataSource, 1, 5)
        Me.HelpProvider1.SetHelpString(Me.TableLayoutPanel1, "Project information is displayed here")
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 30)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 0, 9, 0)
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HelpProvider1.SetShowHelp(Me.TableLayoutPanel1, True)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(348, 355)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label1, "Name of this Project.")
        Me.Label1.Location = New System.Drawing.Point(3, 45)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.HelpProvider1.SetShowHelp(Me.Label1, True)
        Me.Label1.Size = New System.Drawing.Size(82, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Project Name:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label2, "Description for this Project.")
        Me.Label2.Location = New System.Drawing.Point(3, 88)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.HelpProvider1.SetShowHelp(Me.Label2, True)
        Me.Label2.Size = New System.Drawing.Size(70, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Description:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label3, "Total number of Working tables.")
        Me.Label3.Location = New System.Drawing.Point(3, 195)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.HelpProvider1.SetShowHelp(Me.Label3, True)
        Me.Label3.Size = New System.Drawing.Size(91, 15)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Working Tables:"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label4, "Total records in Working tables (may not include count of records in Master table" &
        ").")
        Me.Label4.Location = New System.Drawing.Point(3, 216)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.HelpProvider1.SetShowHelp(Me.Label4, True)
        Me.Label4.Size = New System.Drawing.Size(79, 15)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Data Records:"
        '
        'lblProjectName
        '
        Me.lblProjectName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProjectName.AutoEllipsis = True
        Me.lblProjectName.AutoSize = True
        Me.lblProjectName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblProjectName, "Name of this Project.")
        Me.lblProjectName.Location = New System.Drawing.Point(112, 45)
        Me.lblProjectName.Margin = New System.Windows.Forms.Padding(3)
        Me.lblProjectName.Name = "lblProjectName"
        Me.HelpProvider1.SetShowHelp(Me.lblProjectName, True)
        Me.lblProjectName.Size = New System.Drawing.Size(86, 15)
        Me.lblProjectName.TabIndex = 5
        Me.lblProjectName.Text = "Project Name:"
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDescription.AutoEllipsis = True
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblDescription, "Description for this Project.")
        Me.lblDescription.Location = New System.Drawing.Point(112, 66)
        Me.lblDescription.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDescription.Name = "lblDescription"
        Me.HelpProvider1.SetShowHelp(Me.lblDescription, True)
        Me.lblDescription.Size = New System.Drawing.Size(14, 60)
        Me.lblDescription.TabIndex = 7
        Me.lblDescription.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4"
        '
        'lblNumTables
        '
        Me.lblNumTables.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumTables.AutoEllipsis = True
        Me.lblNumTables.AutoSize = True
        Me.lblNumTables.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblNumTables, "Total number of Working tables.")
        Me.lblNumTables.Location = New System.Drawing.Point(112, 195)
        Me.lblNumTables.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNumTables.Name = "lblNumTables"
        Me.HelpProvider1.SetShowHelp(Me.lblNumTables, True)
        Me.lblNumTables.Size = New System.Drawing.Size(14, 15)
        Me.lblNumTables.TabIndex = 13
        Me.lblNumTables.Text = "#"
        '
        'lblNumRecords
        '
        Me.lblNumRecords.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumRecords.AutoEllipsis = True
        Me.lblNumRecords.AutoSize = True
        Me.lblNumRecords.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblNumRecords, "Total records in Working tables (may not include count of records in Master table" &
        "s).")
        Me.lblNumRecords.Location = New System.Drawing.Point(112, 216)
        Me.lblNumRecords.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNumRecords.Name = "lblNumRecords"
        Me.HelpProvider1.SetShowHelp(Me.lblNumRecords, True)
        Me.lblNumRecords.Size = New System.Drawing.Size(14, 15)
        Me.lblNumRecords.TabIndex = 15
        Me.lblNumRecords.Text = "#"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label5, "Type of database provider used by Project.")
        Me.Label5.Location = New System.Drawing.Point(3, 132)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.HelpProvider1.SetShowHelp(Me.Label5, True)
        Me.Label5.Size = New System.Drawing.Size(82, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Provider Type:"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label6, "Total number of Stations in Support table.")
        Me.Label6.Location = New System.Drawing.Point(3, 174)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.HelpProvider1.SetShowHelp(Me.Label6, True)
        Me.Label6.Size = New System.Drawing.Size(52, 15)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Stations:"
        '
        'lblProvider
        '
        Me.lblProvider.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProvider.AutoEllipsis = True
        Me.lblProvider.AutoSize = True
        Me.lblProvider.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblProvider, "Type of database provider used by Project.")
        Me.lblProvider.Location = New System.Drawing.Point(112, 132)
        Me.lblProvider.Margin = New System.Windows.Forms.Padding(3)
        Me.lblProvider.Name = "lblProvider"
        Me.HelpProvider1.SetShowHelp(Me.lblProvider, True)
        Me.lblProvider.Size = New System.Drawing.Size(84, 15)
        Me.lblProvider.TabIndex = 9
        Me.lblProvider.Text = "Provider Type"
        '
        'lblStations
        '
        Me.lblStations.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStations.AutoEllipsis = True
        Me.lblStations.AutoSize = True
        Me.lblStations.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblStations, "Total number of Stations in Support table.")
        Me.lblStations.Location = New System.Drawing.Point(112, 174)
        Me.lblStations.Margin = New System.Windows.Forms.Padding(3)
        Me.lblStations.Name = "lblStations"
        Me.HelpProvider1.SetShowHelp(Me.lblStations, True)
        Me.lblStations.Size = New System.Drawing.Size(14, 15)
        Me.lblStations.TabIndex = 11
        Me.lblStations.Text = "#"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label7, "Name associated with the current Workspace.")
        Me.Label7.Location = New System.Drawing.Point(3, 3)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.HelpProvider1.SetShowHelp(Me.Label7, True)
        Me.Label7.Size = New System.Drawing.Size(103, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Workspace Name:"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label8, "This is the WRDB.ini file that contains all the project definitions for the curre" &
        "nt Workspace.")
        Me.Label8.Location = New System.Drawing.Point(3, 24)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.HelpProvider1.SetShowHelp(Me.Label8, True)
        Me.Label8.Size = New System.Drawing.Size(89, 15)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Workspace File:"
        '
        'lblConfigFile
        '
        Me.lblConfigFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblConfigFile.AutoEllipsis = True
        Me.lblConfigFile.AutoSize = True
        Me.lblConfigFile.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblConfigFile, "This is the WRDB.ini file that contains all the project definitions for the curre" &
        "nt Workspace.")
        Me.lblConfigFile.Location = New System.Drawing.Point(112, 24)
        Me.lblConfigFile.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigFile.Name = "lblConfigFile"
        Me.HelpProvider1.SetShowHelp(Me.lblConfigFile, True)
        Me.lblConfigFile.Size = New System.Drawing.Size(68, 15)
        Me.lblConfigFile.TabIndex = 3
        Me.lblConfigFile.Text = "Config File:"
        '
        'lblWorkspaceName
        '
        Me.lblWorkspaceName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWorkspaceName.AutoEllipsis = True
        Me.lblWorkspaceName.AutoSize = True
        Me.lblWorkspaceName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblWorkspaceName, "Name associated with the current Workspace.")
        Me.lblWorkspaceName.Location = New System.Drawing.Point(112, 3)
        Me.lblWorkspaceName.Margin = New System.Windows.Forms.Padding(3)
        Me.lblWorkspaceName.Name = "lblWorkspaceName"
        Me.HelpProvider1.SetShowHelp(Me.lblWorkspaceName, True)
        Me.lblWorkspaceName.Size = New System.Drawing.Size(108, 15)
        Me.lblWorkspaceName.TabIndex = 1
        Me.lblWorkspaceName.Text = "Workspace Name:"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label11.Location = New System.Drawing.Point(3, 237)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(93, 15)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Schema Version:"
        '
        'lblSchemaVersion
        '
        Me.lblSchemaVersion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSchemaVersion.AutoEllipsis = True
        Me.lblSchemaVersion.AutoSize = True
        Me.lblSchemaVersion.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSchemaVersion.Location = New System.Drawing.Point(112, 237)
        Me.lblSchemaVersion.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSchemaVersion.Name = "lblSchemaVersion"
        Me.lblSchemaVersion.Size = New System.Drawing.Size(14, 15)
        Me.lblSchemaVersion.TabIndex = 17
        Me.lblSchemaVersion.Text = "#"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.btnOpenWorking, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnHelp, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.btnOpenMaster, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnOtherTasks, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.btnExplore, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.btnOpenSupport, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.btnOpenProject, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.btnPrefs, 0, 3)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(357, 30)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 8
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(151, 355)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'btnOpenWorking
        '
        Me.btnOpenWorking.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenWorking.AutoSize = True
        Me.btnOpenWorking.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOpenWorking.ContextMenuStrip = Me.mnuOpenWorking
        Me.btnOpenWorking.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnOpenWorking, "Click this button to display the Open Working Table form; click the down arrow to" &
        " the right to select from a list of recently opened tables")
        Me.btnOpenWorking.Image = My.Resources.Resources.Btnopen2
        Me.btnOpenWorking.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenWorking.Location = New System.Drawing.Point(3, 3)
        Me.btnOpenWorking.Name = "btnOpenWorking"
        Me.btnOpenWorking.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnOpenWorking, True)
        Me.btnOpenWorking.Size = New System.Drawing.Size(145, 29)
        Me.btnOpenWorking.SplitMenu = Nothing
        Me.btnOpenWorking.SplitMenuStrip = Me.mnuOpenWorking
        Me.btnOpenWorking.TabIndex = 0
        Me.btnOpenWorking.Text = "      Open &Working..."
        Me.btnOpenWorking.UseVisualStyleBackColor = True
        '
        'mnuOpenWorking
        '
        Me.mnuOpenWorking.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuOpenWorking.Name = "mnuOpenTable"
        Me.mnuOpenWorking.Size = New System.Drawing.Size(61, 4)
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Display the help topic associated with this form.")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 10
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(3, 323)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(145, 29)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "ShowGridlines.bmp")
        Me.ImageList1.Images.SetKeyName(1, "DoubleRightArrow.bmp")
        Me.ImageList1.Images.SetKeyName(2, "ImportXML.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Organizer.bmp")
        Me.ImageList1.Images.SetKeyName(4, "NewReport.bmp")
        Me.ImageList1.Images.SetKeyName(5, "book_open.bmp")
        Me.ImageList1.Images.SetKeyName(6, "Help.bmp")
        Me.ImageList1.Images.SetKeyName(7, "OpenFolder.bmp")
        Me.ImageList1.Images.SetKeyName(8, "Windows.bmp")
        Me.ImageList1.Images.SetKeyName(9, "PropertiesHS.png")
        Me.ImageList1.Images.SetKeyName(10, "Help.png")
        '
        'btnOpenMaster
        '
        Me.btnOpenMaster.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenMaster.AutoSize = True
        Me.btnOpenMaster.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOpenMaster.ContextMenuStrip = Me.mnuOpenMaster
        Me.HelpProvider1.SetHelpString(Me.btnOpenMaster, "Open this Project's Master table; click the down arrow to the right to select fro" &
        "m a list of this Project's Master tables")
        Me.btnOpenMaster.Image = My.Resources.Resources.Btnopenm2
        Me.btnOpenMaster.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenMaster.Location = New System.Drawing.Point(3, 38)
        Me.btnOpenMaster.Name = "btnOpenMaster"
        Me.btnOpenMaster.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnOpenMaster, True)
        Me.btnOpenMaster.Size = New System.Drawing.Size(145, 29)
        Me.btnOpenMaster.SplitMenu = Nothing
        Me.btnOpenMaster.SplitMenuStrip = Me.mnuOpenMaster
        Me.btnOpenMaster.TabIndex = 1
        Me.btnOpenMaster.Text = "      Open &Master..."
        Me.btnOpenMaster.UseVisualStyleBackColor = True
        '
        'mnuOpenMaster
        '
        Me.mnuOpenMaster.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuOpenMaster.Name = "mnuOpenTable"
        Me.mnuOpenMaster.Size = New System.Drawing.Size(61, 4)
        '
        'btnOtherTasks
        '
        Me.btnOtherTasks.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOtherTasks.AutoSize = True
        Me.btnOtherTasks.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOtherTasks.BackColor = System.Drawing.Color.Transparent
        Me.btnOtherTasks.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnOtherTasks, "Close this form and keep the selected Project; you can then perform all available" &
        " tasks using WRDB's main menu or toolbar")
        Me.btnOtherTasks.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOtherTasks.ImageIndex = 8
        Me.btnOtherTasks.ImageList = Me.ImageList1
        Me.btnOtherTasks.Location = New System.Drawing.Point(3, 213)
        Me.btnOtherTasks.Name = "btnOtherTasks"
        Me.btnOtherTasks.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnOtherTasks, True)
        Me.btnOtherTasks.Size = New System.Drawing.Size(145, 29)
        Me.btnOtherTasks.TabIndex = 6
        Me.btnOtherTasks.Text = "      &Other Project Tasks"
        Me.btnOtherTasks.UseVisualStyleBackColor = True
        '
        'btnExplore
        '
        Me.btnExplore.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExplore.AutoSize = True
        Me.btnExplore.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExplore.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnExplore, "Launches the Database Explorer")
        Me.btnExplore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExplore.ImageIndex = 3
        Me.btnExplore.ImageList = Me.ImageList1
        Me.btnExplore.Location = New System.Drawing.Point(3, 178)
        Me.btnExplore.Name = "btnExplore"
        Me.btnExplore.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnExplore, True)
        Me.btnExplore.Size = New System.Drawing.Size(145, 29)
        Me.btnExplore.TabIndex = 5
        Me.btnExplore.Text = "      Explore &Database..."
        Me.btnExplore.UseVisualStyleBackColor = True
        '
        'btnOpenSupport
        '
        Me.btnOpenSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenSupport.AutoSize = True
        Me.btnOpenSupport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnOpenSupport, "Open all Support tables")
        Me.btnOpenSupport.Image = My.Resources.Resources.BtnOpens2
        Me.btnOpenSupport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenSupport.Location = New System.Drawing.Point(3, 73)
        Me.btnOpenSupport.Name = "btnOpenSupport"
        Me.btnOpenSupport.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnOpenSupport, True)
        Me.btnOpenSupport.Size = New System.Drawing.Size(145, 29)
        Me.btnOpenSupport.SplitMenu = Nothing
        Me.btnOpenSupport.SplitMenuStrip = Nothing
        Me.btnOpenSupport.TabIndex = 2
        Me.btnOpenSupport.Text = "      Open &Support Tbls"
        Me.btnOpenSupport.UseVisualStyleBackColor = True
        '
        'btnOpenProject
        '
        Me.btnOpenProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenProject.AutoSize = True
        Me.btnOpenProject.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOpenProject.ContextMenuStrip = Me.mnuOpenProject
        Me.HelpProvider1.SetHelpString(Me.btnOpenProject, "Click this button to display the Open & Manage Projects form; click the down arrow" &
        " to the right to select from a list of recently opened Projects")
        Me.btnOpenProject.Image = My.Resources.Resources.Book_openHS
        Me.btnOpenProject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenProject.Location = New System.Drawing.Point(3, 143)
        Me.btnOpenProject.Name = "btnOpenProject"
        Me.btnOpenProject.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnOpenProject, True)
        Me.btnOpenProject.Size = New System.Drawing.Size(145, 29)
        Me.btnOpenProject.SplitMenu = Nothing
        Me.btnOpenProject.SplitMenuStrip = Me.mnuOpenProject
        Me.btnOpenProject.TabIndex = 4
        Me.btnOpenProject.Text = "      Manage &Projects"
        Me.btnOpenProject.UseVisualStyleBackColor = True
        '
        'mnuOpenProject
        '
        Me.mnuOpenProject.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuOpenProject.Name = "mnuOpenTable"
        Me.mnuOpenProject.Size = New System.Drawing.Size(61, 4)
        '
        'btnPrefs
        '
        Me.btnPrefs.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrefs.AutoSize = True
        Me.btnPrefs.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnPrefs.Image = My.Resources.Resources.PropertiesHS
        Me.btnPrefs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrefs.Location = New System.Drawing.Point(3, 108)
        Me.btnPrefs.Name = "btnPrefs"
        Me.btnPrefs.Padding = New System.Windows.Forms.Padding(2)
        Me.btnPrefs.Size = New System.Drawing.Size(145, 29)
        Me.btnPrefs.SplitMenu = Nothing
        Me.btnPrefs.SplitMenuStrip = Nothing
        Me.btnPrefs.TabIndex = 3
        Me.btnPrefs.Text = "      Edit Pre&ferences..."
        Me.btnPrefs.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkShowStartup, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(511, 413)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label9.Location = New System.Drawing.Point(112, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(6)
        Me.Label9.Size = New System.Drawing.Size(129, 27)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Project Information"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label10.Location = New System.Drawing.Point(382, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(6)
        Me.Label10.Size = New System.Drawing.Size(101, 27)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Common Tasks"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label12.Location = New System.Drawing.Point(3, 153)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 15)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Data Source:"
        '
        'lblDataSource
        '
        Me.lblDataSource.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDataSource.AutoEllipsis = True
        Me.lblDataSource.AutoSize = True
        Me.lblDataSource.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDataSource.Location = New System.Drawing.Point(112, 153)
        Me.lblDataSource.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDataSource.Name = "lblDataSource"
        Me.lblDataSource.Size = New System.Drawing.Size(72, 15)
        Me.lblDataSource.TabIndex = 9
        Me.lblDataSource.Text = "DataSource"
        '
        'frmNewProject
        '
        Me.AcceptButton = Me.btnOpenWorking
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnOtherTasks
        Me.ClientSize = New System.Drawing.Size(527, 429)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewProject"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Project Selected"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkShowStartup As CheckBox
    Friend WithEvents btnExplore As Button
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents btnOpenProject As Controls.SplitButton
    Friend WithEvents btnOpenWorking As Controls.SplitButton
    Friend WithEvents mnuOpenWorking As ContextMenuStrip
    Friend WithEvents mnuOpenProject As ContextMenuStrip
    Friend WithEvents btnOpenSupport As Controls.SplitButton
    Friend WithEvents btnOpenMaster As Controls.SplitButton
    Friend WithEvents btnOtherTasks As Button
    Friend WithEvents lblProjectName As Label
    Friend WithEvents lblDescription As Label
    Friend WithEvents lblNumTables As Label
    Friend WithEvents lblNumRecords As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblProvider As Label
    Friend WithEvents lblStations As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblConfigFile As Label
    Friend WithEvents lblWorkspaceName As Label
    Friend WithEvents btnPrefs As Controls.SplitButton
    Friend WithEvents btnHelp As Button
    Friend WithEvents mnuOpenMaster As ContextMenuStrip
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents lblSchemaVersion As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents lblDataSource As Label
End Class
