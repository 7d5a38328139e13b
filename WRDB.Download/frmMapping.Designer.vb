<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMapping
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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMapping))
        ContextMenuStrip1 = New ContextMenuStrip(components)
        CheckAllToolStripMenuItem = New ToolStripMenuItem()
        UncheckAllToolStripMenuItem = New ToolStripMenuItem()
        TabControl1 = New TabControl()
        TabPage1 = New TabPage()
        TableLayoutPanel3 = New TableLayoutPanel()
        dgStations = New DataGridView()
        btnSelectAllSta = New Button()
        btnSelectNoneSta = New Button()
        btnLoadSta = New Button()
        btnSaveSta = New Button()
        TabPage2 = New TabPage()
        TableLayoutPanel4 = New TableLayoutPanel()
        dgParameters = New DataGridView()
        btnSavePCode = New Button()
        btnSelectAllPCode = New Button()
        btnSelectNonePCode = New Button()
        btnLoadPCode = New Button()
        TabPage3 = New TabPage()
        TableLayoutPanel5 = New TableLayoutPanel()
        dtEnd = New WRDB.Controls.DateTimePickerEx()
        lnkSelectAll = New LinkLabel()
        dtStart = New WRDB.Controls.DateTimePickerEx()
        Label2 = New Label()
        Label1 = New Label()
        TableLayoutPanel2 = New TableLayoutPanel()
        TableLayoutPanel1 = New TableLayoutPanel()
        OK_Button = New Button()
        Cancel_Button = New Button()
        GroupBox3 = New GroupBox()
        lblDates = New Label()
        lblNumPCodes = New Label()
        lblNumStations = New Label()
        btnHelp = New Button()
        HelpProvider1 = New HelpProvider()
        ContextMenuStrip1.SuspendLayout()
        TabControl1.SuspendLayout()
        TabPage1.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        CType(dgStations, ComponentModel.ISupportInitialize).BeginInit()
        TabPage2.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        CType(dgParameters, ComponentModel.ISupportInitialize).BeginInit()
        TabPage3.SuspendLayout()
        TableLayoutPanel5.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        GroupBox3.SuspendLayout()
        SuspendLayout()
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.ImageScalingSize = New Size(20, 20)
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {CheckAllToolStripMenuItem, UncheckAllToolStripMenuItem})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New Size(138, 48)
        ' 
        ' CheckAllToolStripMenuItem
        ' 
        CheckAllToolStripMenuItem.Name = "CheckAllToolStripMenuItem"
        CheckAllToolStripMenuItem.Size = New Size(137, 22)
        CheckAllToolStripMenuItem.Text = "Select &All"
        ' 
        ' UncheckAllToolStripMenuItem
        ' 
        UncheckAllToolStripMenuItem.Name = "UncheckAllToolStripMenuItem"
        UncheckAllToolStripMenuItem.Size = New Size(137, 22)
        UncheckAllToolStripMenuItem.Text = "Select &None"
        ' 
        ' TabControl1
        ' 
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Controls.Add(TabPage2)
        TabControl1.Controls.Add(TabPage3)
        TabControl1.Dock = DockStyle.Fill
        TabControl1.Location = New Point(4, 3)
        TabControl1.Margin = New Padding(4, 3, 4, 3)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(658, 235)
        TabControl1.TabIndex = 0
        ' 
        ' TabPage1
        ' 
        TabPage1.Controls.Add(TableLayoutPanel3)
        TabPage1.Location = New Point(4, 24)
        TabPage1.Margin = New Padding(4, 3, 4, 3)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(4, 3, 4, 3)
        TabPage1.Size = New Size(650, 207)
        TabPage1.TabIndex = 0
        TabPage1.Text = "Stations"
        TabPage1.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.ColumnCount = 2
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.Controls.Add(dgStations, 0, 0)
        TableLayoutPanel3.Controls.Add(btnSelectAllSta, 1, 0)
        TableLayoutPanel3.Controls.Add(btnSelectNoneSta, 1, 1)
        TableLayoutPanel3.Controls.Add(btnLoadSta, 1, 3)
        TableLayoutPanel3.Controls.Add(btnSaveSta, 1, 4)
        TableLayoutPanel3.Dock = DockStyle.Fill
        TableLayoutPanel3.Location = New Point(4, 3)
        TableLayoutPanel3.Margin = New Padding(4, 3, 4, 3)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 5
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.Size = New Size(642, 201)
        TableLayoutPanel3.TabIndex = 0
        ' 
        ' dgStations
        ' 
        dgStations.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgStations.ContextMenuStrip = ContextMenuStrip1
        dgStations.Dock = DockStyle.Fill
        HelpProvider1.SetHelpString(dgStations, "Check the stations for which you want to import the data. Use the buttons to qu" &
        "ickly check or uncheck all items. You can also enter WRDB Station IDs to which y" &
        "ou wish to map the stations.")
        dgStations.Location = New Point(4, 3)
        dgStations.Margin = New Padding(4, 3, 4, 3)
        dgStations.Name = "dgStations"
        dgStations.RowHeadersWidth = 51
        TableLayoutPanel3.SetRowSpan(dgStations, 5)
        HelpProvider1.SetShowHelp(dgStations, True)
        dgStations.Size = New Size(542, 195)
        dgStations.TabIndex = 0
        ' 
        ' btnSelectAllSta
        ' 
        btnSelectAllSta.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnSelectAllSta.AutoSize = True
        btnSelectAllSta.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnSelectAllSta, "Check all items to the left.")
        btnSelectAllSta.Location = New Point(554, 3)
        btnSelectAllSta.Margin = New Padding(4, 3, 4, 3)
        btnSelectAllSta.Name = "btnSelectAllSta"
        btnSelectAllSta.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnSelectAllSta, True)
        btnSelectAllSta.Size = New Size(84, 29)
        btnSelectAllSta.TabIndex = 1
        btnSelectAllSta.Text = "Select &All"
        btnSelectAllSta.UseVisualStyleBackColor = True
        ' 
        ' btnSelectNoneSta
        ' 
        btnSelectNoneSta.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnSelectNoneSta.AutoSize = True
        btnSelectNoneSta.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnSelectNoneSta, "Uncheck all items to the left.")
        btnSelectNoneSta.Location = New Point(554, 38)
        btnSelectNoneSta.Margin = New Padding(4, 3, 4, 3)
        btnSelectNoneSta.Name = "btnSelectNoneSta"
        btnSelectNoneSta.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnSelectNoneSta, True)
        btnSelectNoneSta.Size = New Size(84, 29)
        btnSelectNoneSta.TabIndex = 2
        btnSelectNoneSta.Text = "Select &None"
        btnSelectNoneSta.UseVisualStyleBackColor = True
        ' 
        ' btnLoadSta
        ' 
        btnLoadSta.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnLoadSta.AutoSize = True
        btnLoadSta.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnLoadSta, "Load mapping configuration file; this is a tab-delimited file with two colu" &
        "mns containing imported station IDs and mapped WRDB Station IDs")
        btnLoadSta.Location = New Point(554, 134)
        btnLoadSta.Margin = New Padding(4, 3, 4, 3)
        btnLoadSta.Name = "btnLoadSta"
        btnLoadSta.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnLoadSta, True)
        btnLoadSta.Size = New Size(84, 29)
        btnLoadSta.TabIndex = 3
        btnLoadSta.Text = "&Load..."
        btnLoadSta.UseVisualStyleBackColor = True
        ' 
        ' btnSaveSta
        ' 
        btnSaveSta.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnSaveSta.AutoSize = True
        btnSaveSta.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnSaveSta, "Save to mapping configuration file; this is a tab-delimited file with two " &
        "columns containing imported station IDs and mapped WRDB Station IDs")
        btnSaveSta.Location = New Point(554, 169)
        btnSaveSta.Margin = New Padding(4, 3, 4, 3)
        btnSaveSta.Name = "btnSaveSta"
        btnSaveSta.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnSaveSta, True)
        btnSaveSta.Size = New Size(84, 29)
        btnSaveSta.TabIndex = 4
        btnSaveSta.Text = "&Save..."
        btnSaveSta.UseVisualStyleBackColor = True
        ' 
        ' TabPage2
        ' 
        TabPage2.Controls.Add(TableLayoutPanel4)
        TabPage2.Location = New Point(4, 24)
        TabPage2.Margin = New Padding(4, 3, 4, 3)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New Padding(4, 3, 4, 3)
        TabPage2.Size = New Size(650, 207)
        TabPage2.TabIndex = 1
        TabPage2.Text = "Parameters"
        TabPage2.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel4
        ' 
        TableLayoutPanel4.ColumnCount = 2
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.Controls.Add(dgParameters, 0, 0)
        TableLayoutPanel4.Controls.Add(btnSavePCode, 1, 4)
        TableLayoutPanel4.Controls.Add(btnSelectAllPCode, 1, 0)
        TableLayoutPanel4.Controls.Add(btnSelectNonePCode, 1, 1)
        TableLayoutPanel4.Controls.Add(btnLoadPCode, 1, 3)
        TableLayoutPanel4.Dock = DockStyle.Fill
        TableLayoutPanel4.Location = New Point(4, 3)
        TableLayoutPanel4.Margin = New Padding(4, 3, 4, 3)
        TableLayoutPanel4.Name = "TableLayoutPanel4"
        TableLayoutPanel4.RowCount = 5
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.Size = New Size(642, 201)
        TableLayoutPanel4.TabIndex = 0
        ' 
        ' dgParameters
        ' 
        dgParameters.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgParameters.ContextMenuStrip = ContextMenuStrip1
        dgParameters.Dock = DockStyle.Fill
        HelpProvider1.SetHelpString(dgParameters, resources.GetString("dgParameters.HelpString"))
        dgParameters.Location = New Point(4, 3)
        dgParameters.Margin = New Padding(4, 3, 4, 3)
        dgParameters.Name = "dgParameters"
        dgParameters.RowHeadersWidth = 51
        TableLayoutPanel4.SetRowSpan(dgParameters, 5)
        HelpProvider1.SetShowHelp(dgParameters, True)
        dgParameters.Size = New Size(546, 195)
        dgParameters.TabIndex = 0
        ' 
        ' btnSavePCode
        ' 
        btnSavePCode.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnSavePCode.AutoSize = True
        btnSavePCode.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnSavePCode, "Save to mapping configuration file; this is a tab-delimited file with two " &
        "columns containing imported parameter IDs, mapped WRDB PCodes, and multipliers")
        btnSavePCode.Location = New Point(558, 173)
        btnSavePCode.Margin = New Padding(4, 3, 4, 3)
        btnSavePCode.Name = "btnSavePCode"
        HelpProvider1.SetShowHelp(btnSavePCode, True)
        btnSavePCode.Size = New Size(80, 25)
        btnSavePCode.TabIndex = 4
        btnSavePCode.Text = "&Save..."
        btnSavePCode.UseVisualStyleBackColor = True
        ' 
        ' btnSelectAllPCode
        ' 
        btnSelectAllPCode.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnSelectAllPCode.AutoSize = True
        btnSelectAllPCode.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnSelectAllPCode, "Check all items to the left.")
        btnSelectAllPCode.Location = New Point(558, 3)
        btnSelectAllPCode.Margin = New Padding(4, 3, 4, 3)
        btnSelectAllPCode.Name = "btnSelectAllPCode"
        HelpProvider1.SetShowHelp(btnSelectAllPCode, True)
        btnSelectAllPCode.Size = New Size(80, 25)
        btnSelectAllPCode.TabIndex = 1
        btnSelectAllPCode.Text = "Select &All"
        btnSelectAllPCode.UseVisualStyleBackColor = True
        ' 
        ' btnSelectNonePCode
        ' 
        btnSelectNonePCode.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnSelectNonePCode.AutoSize = True
        btnSelectNonePCode.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnSelectNonePCode, "Uncheck all items to the left.")
        btnSelectNonePCode.Location = New Point(558, 34)
        btnSelectNonePCode.Margin = New Padding(4, 3, 4, 3)
        btnSelectNonePCode.Name = "btnSelectNonePCode"
        HelpProvider1.SetShowHelp(btnSelectNonePCode, True)
        btnSelectNonePCode.Size = New Size(80, 25)
        btnSelectNonePCode.TabIndex = 2
        btnSelectNonePCode.Text = "Select &None"
        btnSelectNonePCode.UseVisualStyleBackColor = True
        ' 
        ' btnLoadPCode
        ' 
        btnLoadPCode.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnLoadPCode.AutoSize = True
        btnLoadPCode.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnLoadPCode, "Load mapping configuration file; this is a tab-delimited file with three c" &
        "olumns containing imported parameter IDs, mapped WRDB PCodes, and multipliers")
        btnLoadPCode.Location = New Point(558, 142)
        btnLoadPCode.Margin = New Padding(4, 3, 4, 3)
        btnLoadPCode.Name = "btnLoadPCode"
        HelpProvider1.SetShowHelp(btnLoadPCode, True)
        btnLoadPCode.Size = New Size(80, 25)
        btnLoadPCode.TabIndex = 3
        btnLoadPCode.Text = "&Load..."
        btnLoadPCode.UseVisualStyleBackColor = True
        ' 
        ' TabPage3
        ' 
        TabPage3.Controls.Add(TableLayoutPanel5)
        TabPage3.Location = New Point(4, 24)
        TabPage3.Margin = New Padding(4, 3, 4, 3)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New Padding(4, 3, 4, 3)
        TabPage3.Size = New Size(650, 207)
        TabPage3.TabIndex = 2
        TabPage3.Text = "Dates"
        TabPage3.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel5
        ' 
        TableLayoutPanel5.ColumnCount = 4
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel5.Controls.Add(dtEnd, 2, 2)
        TableLayoutPanel5.Controls.Add(lnkSelectAll, 1, 3)
        TableLayoutPanel5.Controls.Add(dtStart, 2, 1)
        TableLayoutPanel5.Controls.Add(Label2, 1, 2)
        TableLayoutPanel5.Controls.Add(Label1, 1, 1)
        TableLayoutPanel5.Dock = DockStyle.Fill
        TableLayoutPanel5.Location = New Point(4, 3)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 5
        TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel5.Size = New Size(642, 201)
        TableLayoutPanel5.TabIndex = 0
        ' 
        ' dtEnd
        ' 
        dtEnd.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        dtEnd.Font = New Font("Segoe UI", 9F)
        HelpProvider1.SetHelpString(dtEnd, "Enter the range of dates for which you want to import the data. This setting i" &
        "s persistent between import sessions.")
        dtEnd.Location = New Point(281, 88)
        dtEnd.Margin = New Padding(4, 3, 4, 3)
        dtEnd.Name = "dtEnd"
        HelpProvider1.SetShowHelp(dtEnd, True)
        dtEnd.Size = New Size(177, 23)
        dtEnd.TabIndex = 3
        ' 
        ' lnkSelectAll
        ' 
        lnkSelectAll.Anchor = AnchorStyles.Left
        lnkSelectAll.AutoSize = True
        TableLayoutPanel5.SetColumnSpan(lnkSelectAll, 2)
        HelpProvider1.SetHelpString(lnkSelectAll, "Click this to reset the start and end dates to import all data.")
        lnkSelectAll.Location = New Point(183, 114)
        lnkSelectAll.Margin = New Padding(4, 0, 4, 0)
        lnkSelectAll.Name = "lnkSelectAll"
        lnkSelectAll.Padding = New Padding(8)
        HelpProvider1.SetShowHelp(lnkSelectAll, True)
        lnkSelectAll.Size = New Size(100, 31)
        lnkSelectAll.TabIndex = 4
        lnkSelectAll.TabStop = True
        lnkSelectAll.Text = "Select all dates"
        ' 
        ' dtStart
        ' 
        dtStart.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        dtStart.Font = New Font("Segoe UI", 9F)
        HelpProvider1.SetHelpString(dtStart, "Enter the range of dates for which you want to import the data. This setting i" &
        "s persistent between import sessions.")
        dtStart.Location = New Point(281, 59)
        dtStart.Margin = New Padding(4, 3, 4, 3)
        dtStart.Name = "dtStart"
        HelpProvider1.SetShowHelp(dtStart, True)
        dtStart.Size = New Size(177, 23)
        dtStart.TabIndex = 1
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Left
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI", 9F)
        Label2.Location = New Point(183, 92)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(90, 15)
        Label2.TabIndex = 2
        Label2.Text = "End at 23:59 on:"
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI", 9F)
        Label1.Location = New Point(183, 63)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(88, 15)
        Label1.TabIndex = 0
        Label1.Text = "Start at 0:00 on:"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.ColumnCount = 1
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.Controls.Add(TabControl1, 0, 0)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 0, 1)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(8, 8)
        TableLayoutPanel2.Margin = New Padding(4, 3, 4, 3)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 23F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 23F))
        TableLayoutPanel2.Size = New Size(666, 316)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 4
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(OK_Button, 2, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 3, 0)
        TableLayoutPanel1.Controls.Add(GroupBox3, 1, 0)
        TableLayoutPanel1.Controls.Add(btnHelp, 0, 0)
        TableLayoutPanel1.Location = New Point(4, 244)
        TableLayoutPanel1.Margin = New Padding(4, 3, 4, 3)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(658, 69)
        TableLayoutPanel1.TabIndex = 1
        ' 
        ' OK_Button
        ' 
        OK_Button.Anchor = AnchorStyles.None
        OK_Button.AutoSize = True
        OK_Button.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(OK_Button, "When you have completed your station and parameter mapping, click this butto" &
        "n to actually import the data to WRDB.")
        OK_Button.Location = New Point(498, 20)
        OK_Button.Margin = New Padding(4, 3, 4, 3)
        OK_Button.Name = "OK_Button"
        OK_Button.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(OK_Button, True)
        OK_Button.Size = New Size(73, 29)
        OK_Button.TabIndex = 2
        OK_Button.Text = "      OK      "
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.Anchor = AnchorStyles.None
        Cancel_Button.AutoSize = True
        Cancel_Button.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Cancel_Button.DialogResult = DialogResult.Cancel
        Cancel_Button.Location = New Point(579, 20)
        Cancel_Button.Margin = New Padding(4, 3, 4, 3)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Padding = New Padding(2)
        Cancel_Button.Size = New Size(75, 29)
        Cancel_Button.TabIndex = 3
        Cancel_Button.Text = "   Cancel   "
        ' 
        ' GroupBox3
        ' 
        GroupBox3.Anchor = AnchorStyles.Left
        GroupBox3.Controls.Add(lblDates)
        GroupBox3.Controls.Add(lblNumPCodes)
        GroupBox3.Controls.Add(lblNumStations)
        GroupBox3.Location = New Point(82, 3)
        GroupBox3.Margin = New Padding(4, 3, 4, 3)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Padding = New Padding(4, 3, 4, 3)
        GroupBox3.Size = New Size(408, 63)
        GroupBox3.TabIndex = 1
        GroupBox3.TabStop = False
        GroupBox3.Text = "Current Import Settings"
        ' 
        ' lblDates
        ' 
        lblDates.AutoSize = True
        lblDates.Location = New Point(176, 21)
        lblDates.Margin = New Padding(4, 2, 4, 2)
        lblDates.Name = "lblDates"
        lblDates.Size = New Size(206, 15)
        lblDates.TabIndex = 1
        lblDates.Text = "Date Range: 01/01/2222 to 12/12/2222"
        ' 
        ' lblNumPCodes
        ' 
        lblNumPCodes.AutoSize = True
        lblNumPCodes.Location = New Point(7, 40)
        lblNumPCodes.Margin = New Padding(4, 2, 4, 2)
        lblNumPCodes.Name = "lblNumPCodes"
        lblNumPCodes.Size = New Size(125, 15)
        lblNumPCodes.TabIndex = 2
        lblNumPCodes.Text = "Parameters Selected: 0"
        ' 
        ' lblNumStations
        ' 
        lblNumStations.AutoSize = True
        lblNumStations.Location = New Point(7, 21)
        lblNumStations.Margin = New Padding(4, 2, 4, 2)
        lblNumStations.Name = "lblNumStations"
        lblNumStations.Size = New Size(108, 15)
        lblNumStations.TabIndex = 0
        lblNumStations.Text = "Stations Selected: 0"
        ' 
        ' btnHelp
        ' 
        btnHelp.Anchor = AnchorStyles.None
        btnHelp.AutoSize = True
        btnHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnHelp, "Click this button to display the help manual.")
        btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), Image)
        btnHelp.ImageAlign = ContentAlignment.MiddleLeft
        btnHelp.Location = New Point(4, 20)
        btnHelp.Margin = New Padding(4, 3, 4, 3)
        btnHelp.Name = "btnHelp"
        btnHelp.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnHelp, True)
        btnHelp.Size = New Size(70, 29)
        btnHelp.TabIndex = 0
        btnHelp.Text = "     &Help   "
        btnHelp.UseVisualStyleBackColor = True
        ' 
        ' frmMapping
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(682, 332)
        Controls.Add(TableLayoutPanel2)
        HelpButton = True
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(4, 3, 4, 3)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(698, 369)
        Name = "frmMapping"
        Padding = New Padding(8)
        ShowInTaskbar = False
        SizeGripStyle = SizeGripStyle.Show
        StartPosition = FormStartPosition.CenterParent
        Text = "Download Data - Field Mapping"
        ContextMenuStrip1.ResumeLayout(False)
        TabControl1.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        CType(dgStations, ComponentModel.ISupportInitialize).EndInit()
        TabPage2.ResumeLayout(False)
        TableLayoutPanel4.ResumeLayout(False)
        TableLayoutPanel4.PerformLayout()
        CType(dgParameters, ComponentModel.ISupportInitialize).EndInit()
        TabPage3.ResumeLayout(False)
        TableLayoutPanel5.ResumeLayout(False)
        TableLayoutPanel5.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CheckAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UncheckAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents dgStations As DataGridView
    Friend WithEvents dgParameters As DataGridView
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents dtEnd As DateTimePicker
    Friend WithEvents dtStart As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents lnkSelectAll As LinkLabel
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents lblDates As Label
    Friend WithEvents lblNumPCodes As Label
    Friend WithEvents lblNumStations As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents btnSelectAllSta As Button
    Friend WithEvents btnSelectNoneSta As Button
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents btnSelectAllPCode As Button
    Friend WithEvents btnSelectNonePCode As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnLoadSta As Button
    Friend WithEvents btnSaveSta As Button
    Friend WithEvents btnSavePCode As Button
    Friend WithEvents btnLoadPCode As Button
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
End Class
