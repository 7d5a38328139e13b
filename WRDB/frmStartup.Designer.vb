<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStartup))
        Me.chkShowStartup = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstProjects = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lstTables = New System.Windows.Forms.ListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnProject = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnTable = New System.Windows.Forms.Button()
        Me.btnManage = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnExplore = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lnkClear = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkShowStartup
        '
        Me.chkShowStartup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.chkShowStartup.AutoSize = true
        Me.chkShowStartup.Checked = true
        Me.chkShowStartup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkShowStartup, 2)
        Me.HelpProvider1.SetHelpString(Me.chkShowStartup, "If you uncheck this, this Welcome screen will no longer be displayed when you sta"& _ 
        "rt WRDB; you can reenable it in Project Preferences")
        Me.chkShowStartup.Location = New System.Drawing.Point(9, 363)
        Me.chkShowStartup.Name = "chkShowStartup"
        Me.HelpProvider1.SetShowHelp(Me.chkShowStartup, true)
        Me.chkShowStartup.Size = New System.Drawing.Size(220, 19)
        Me.chkShowStartup.TabIndex = 4
        Me.chkShowStartup.Text = "&Show this Welcome screen at startup"
        Me.chkShowStartup.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstProjects)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(210, 317)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "&Recent Projects"
        '
        'lstProjects
        '
        Me.lstProjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstProjects.FormattingEnabled = true
        Me.HelpProvider1.SetHelpString(Me.lstProjects, "This is the list of recently selected projects, with the most recent at the top")
        Me.lstProjects.IntegralHeight = false
        Me.lstProjects.ItemHeight = 15
        Me.lstProjects.Location = New System.Drawing.Point(3, 19)
        Me.lstProjects.Name = "lstProjects"
        Me.HelpProvider1.SetShowHelp(Me.lstProjects, true)
        Me.lstProjects.Size = New System.Drawing.Size(204, 295)
        Me.lstProjects.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstTables)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(225, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(210, 317)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Re&cent Tables"
        '
        'lstTables
        '
        Me.lstTables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstTables.FormattingEnabled = true
        Me.HelpProvider1.SetHelpString(Me.lstTables, "This is a list of most recently used tables assocated with the selected project, "& _ 
        "with the most recent at the top")
        Me.lstTables.IntegralHeight = false
        Me.lstTables.ItemHeight = 15
        Me.lstTables.Location = New System.Drawing.Point(3, 19)
        Me.lstTables.Name = "lstTables"
        Me.HelpProvider1.SetShowHelp(Me.lstTables, true)
        Me.lstTables.Size = New System.Drawing.Size(204, 295)
        Me.lstTables.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.AutoSize = true
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox3.Location = New System.Drawing.Point(441, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.TableLayoutPanel1.SetRowSpan(Me.GroupBox3, 2)
        Me.GroupBox3.Size = New System.Drawing.Size(158, 348)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Available Tasks"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = true
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btnProject, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnHelp, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.btnTable, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnManage, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btnImport, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnExplore, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnExport, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(152, 326)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'btnProject
        '
        Me.btnProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnProject.AutoSize = true
        Me.btnProject.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnProject.BackColor = System.Drawing.Color.Transparent
        Me.btnProject.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnProject, "Open the highlighted project but no tables initially; same as double-clicking on "& _ 
        "the project name")
        Me.btnProject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnProject.ImageIndex = 5
        Me.btnProject.ImageList = Me.ImageList1
        Me.btnProject.Location = New System.Drawing.Point(3, 3)
        Me.btnProject.Name = "btnProject"
        Me.btnProject.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnProject, true)
        Me.btnProject.Size = New System.Drawing.Size(146, 29)
        Me.btnProject.TabIndex = 0
        Me.btnProject.Text = " Select &Project"
        Me.btnProject.UseVisualStyleBackColor = true
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"),System.Windows.Forms.ImageListStreamer)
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
        Me.ImageList1.Images.SetKeyName(9, "Book_StackOfReportsHS.png")
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) _
                    Or System.Windows.Forms.AnchorStyles.Bottom),System.Windows.Forms.AnchorStyles)
        Me.btnHelp.AutoSize = true
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Displays the contents of the online help manual")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageKey = "Help.bmp"
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(3, 294)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, true)
        Me.btnHelp.Size = New System.Drawing.Size(146, 29)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "     &Learn About WRDB..."
        Me.btnHelp.UseVisualStyleBackColor = true
        '
        'btnTable
        '
        Me.btnTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnTable.AutoSize = true
        Me.btnTable.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnTable.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnTable, "Open the highlighted project and table; same as double-clicking on the table name"& _ 
        "")
        Me.btnTable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTable.ImageIndex = 8
        Me.btnTable.ImageList = Me.ImageList1
        Me.btnTable.Location = New System.Drawing.Point(3, 38)
        Me.btnTable.Name = "btnTable"
        Me.btnTable.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnTable, true)
        Me.btnTable.Size = New System.Drawing.Size(146, 29)
        Me.btnTable.TabIndex = 1
        Me.btnTable.Text = "Open &Table"
        Me.btnTable.UseVisualStyleBackColor = true
        '
        'btnManage
        '
        Me.btnManage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnManage.AutoSize = true
        Me.btnManage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnManage.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnManage, "Shows the Open Project dialog, which also lets you manage other aspects of projec"& _ 
        "t (delete, rename, etc.)")
        Me.btnManage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnManage.ImageIndex = 9
        Me.btnManage.ImageList = Me.ImageList1
        Me.btnManage.Location = New System.Drawing.Point(3, 178)
        Me.btnManage.Name = "btnManage"
        Me.btnManage.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnManage, true)
        Me.btnManage.Size = New System.Drawing.Size(146, 29)
        Me.btnManage.TabIndex = 5
        Me.btnManage.Text = "     &Manage Projects..."
        Me.btnManage.UseVisualStyleBackColor = true
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnImport.AutoSize = true
        Me.btnImport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnImport.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnImport, "Opens the selected project and table and then immediate launches the Import File o"& _ 
        "r Table feature")
        Me.btnImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImport.ImageIndex = 2
        Me.btnImport.ImageList = Me.ImageList1
        Me.btnImport.Location = New System.Drawing.Point(3, 73)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnImport, true)
        Me.btnImport.Size = New System.Drawing.Size(146, 29)
        Me.btnImport.TabIndex = 2
        Me.btnImport.Text = "  Open && &Import..."
        Me.btnImport.UseVisualStyleBackColor = true
        '
        'btnExplore
        '
        Me.btnExplore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnExplore.AutoSize = true
        Me.btnExplore.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExplore.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnExplore, "Opens the selected project launches the Database Explorer")
        Me.btnExplore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExplore.ImageIndex = 3
        Me.btnExplore.ImageList = Me.ImageList1
        Me.btnExplore.Location = New System.Drawing.Point(3, 143)
        Me.btnExplore.Name = "btnExplore"
        Me.btnExplore.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnExplore, true)
        Me.btnExplore.Size = New System.Drawing.Size(146, 29)
        Me.btnExplore.TabIndex = 4
        Me.btnExplore.Text = "    Explore &Database..."
        Me.btnExplore.UseVisualStyleBackColor = true
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnExport.AutoSize = true
        Me.btnExport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExport.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnExport, "Opens the selected project and table and then immediate launches the Export Table"& _ 
        " feature")
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.ImageIndex = 1
        Me.btnExport.ImageList = Me.ImageList1
        Me.btnExport.Location = New System.Drawing.Point(3, 108)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnExport, true)
        Me.btnExport.Size = New System.Drawing.Size(146, 29)
        Me.btnExport.TabIndex = 3
        Me.btnExport.Text = "   Open && &Export..."
        Me.btnExport.UseVisualStyleBackColor = true
        '
        'lnkClear
        '
        Me.lnkClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.lnkClear.AutoSize = true
        Me.TableLayoutPanel1.SetColumnSpan(Me.lnkClear, 2)
        Me.HelpProvider1.SetHelpString(Me.lnkClear, "When you click this link, the entire lists of recent projects and tables will be "& _ 
        "cleared. The lists will be automatically rebuilt as you open projects and tables"& _ 
        " in the future.")
        Me.lnkClear.Location = New System.Drawing.Point(9, 329)
        Me.lnkClear.Name = "lnkClear"
        Me.lnkClear.Padding = New System.Windows.Forms.Padding(0, 8, 0, 8)
        Me.HelpProvider1.SetShowHelp(Me.lnkClear, true)
        Me.lnkClear.Size = New System.Drawing.Size(187, 31)
        Me.lnkClear.TabIndex = 3
        Me.lnkClear.TabStop = true
        Me.lnkClear.Text = "&Clear all recent projects and tables"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkShowStartup, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkClear, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(6)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(608, 391)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'frmStartup
        '
        Me.AcceptButton = Me.btnProject
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96!, 96!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnProject
        Me.ClientSize = New System.Drawing.Size(624, 407)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.HelpButton = true
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.MinimumSize = New System.Drawing.Size(640, 446)
        Me.Name = "frmStartup"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = false
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Welcome to WRDB "
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.TableLayoutPanel2.ResumeLayout(false)
        Me.TableLayoutPanel2.PerformLayout
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.TableLayoutPanel1.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents chkShowStartup As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstProjects As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstTables As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTable As System.Windows.Forms.Button
    Friend WithEvents btnProject As System.Windows.Forms.Button
    Friend WithEvents btnExplore As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnManage As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lnkClear As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel

End Class
