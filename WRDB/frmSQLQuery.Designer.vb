<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSQLQuery
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnClose As Button
    Friend WithEvents btnExecute As Button
    Friend WithEvents btnSelectAll As Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSQLQuery))
        Me.btnClose = New Button()
        Me.btnExecute = New Button()
        Me.btnSelectAll = New Button()
        Me.cboOption = New ComboBox()
        Me.lblCombine = New Label()
        Me.Label2 = New Label()
        Me.lstTables = New ListBox()
        Me.lstFields = New ListBox()
        Me.Label3 = New Label()
        Me.Label4 = New Label()
        Me.lstOp = New ListBox()
        Me.txtSQL = New TextBox()
        Me.lblCondition1 = New Label()
        Me.lblCondition2 = New Label()
        Me.cboCombine = New ComboBox()
        Me.btnAdd = New Button()
        Me.Label7 = New Label()
        Me.cboCondition1 = New ComboBox()
        Me.cboCondition2 = New ComboBox()
        Me.chkAvail = New CheckBox()
        Me.lnkSqlValid = New LinkLabel()
        Me.picSqlValid = New PictureBox()
        Me.btnSave = New Button()
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.HelpProvider1 = New HelpProvider()
        Me.chkAutoClose = New CheckBox()
        Me.chkRowLimit = New CheckBox()
        Me.txtRowLimit = New TextBox()
        Me.btnHelp = New Button()
        Me.ImageList1 = New ImageList(Me.components)
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.tblLimit = New TableLayoutPanel()
        Me.TableLayoutPanel2 = New TableLayoutPanel()
        CType(Me.picSqlValid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tblLimit.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnClose.DialogResult = DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnClose, "This will close the form; the last query you executed will be active for all follo" &
        "wing operations until you perform another query.")
        Me.btnClose.Location = New Point(668, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnClose, True)
        Me.btnClose.Size = New Size(68, 29)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "   Close   "
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnExecute
        '
        Me.btnExecute.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        Me.btnExecute.AutoSize = True
        Me.btnExecute.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnExecute.DialogResult = DialogResult.OK
        Me.HelpProvider1.SetHelpString(Me.btnExecute, resources.GetString("btnExecute.HelpString"))
        Me.btnExecute.Location = New Point(601, 3)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Padding = New Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnExecute, True)
        Me.btnExecute.Size = New Size(61, 29)
        Me.btnExecute.TabIndex = 4
        Me.btnExecute.Text = "&Execute"
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        Me.btnSelectAll.AutoSize = True
        Me.btnSelectAll.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSelectAll, resources.GetString("btnSelectAll.HelpString"))
        Me.btnSelectAll.Location = New Point(526, 3)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Padding = New Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAll, True)
        Me.btnSelectAll.Size = New Size(69, 29)
        Me.btnSelectAll.TabIndex = 3
        Me.btnSelectAll.Text = "Select &All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'cboOption
        '
        Me.cboOption.Anchor = CType(((AnchorStyles.Left Or AnchorStyles.Bottom) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboOption, 5)
        Me.cboOption.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboOption.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboOption, resources.GetString("cboOption.HelpString"))
        Me.cboOption.Items.AddRange(New Object() {"Select from browser and create new result set", "Select from all open browsers and create new result set", "Select from browser and append to previous result set", "Select from previous results set and replace (drill-down)"})
        Me.cboOption.Location = New Point(3, 507)
        Me.cboOption.Name = "cboOption"
        Me.HelpProvider1.SetShowHelp(Me.cboOption, True)
        Me.cboOption.Size = New Size(739, 23)
        Me.cboOption.TabIndex = 16
        '
        'lblCombine
        '
        Me.lblCombine.Anchor = AnchorStyles.Left
        Me.lblCombine.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblCombine, 2)
        Me.lblCombine.Font = New Font("Segoe UI", 9.0!, CType((FontStyle.Bold Or FontStyle.Underline), FontStyle))
        Me.lblCombine.Location = New Point(3, 10)
        Me.lblCombine.Name = "lblCombine"
        Me.lblCombine.Size = New Size(239, 15)
        Me.lblCombine.TabIndex = 0
        Me.lblCombine.Text = "Select all records in current table where..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.Label2.Location = New Point(3, 46)
        Me.Label2.Margin = New Padding(3, 11, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Size(75, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "&Table Name:"
        '
        'lstTables
        '
        Me.lstTables.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        Me.lstTables.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstTables, resources.GetString("lstTables.HelpString"))
        Me.lstTables.ItemHeight = 15
        Me.lstTables.Location = New Point(3, 64)
        Me.lstTables.Name = "lstTables"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstTables, 4)
        Me.HelpProvider1.SetShowHelp(Me.lstTables, True)
        Me.lstTables.Size = New Size(154, 109)
        Me.lstTables.TabIndex = 7
        '
        'lstFields
        '
        Me.lstFields.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        Me.lstFields.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstFields, "Select which field of the selected table you want to specify a criterion for.")
        Me.lstFields.ItemHeight = 15
        Me.lstFields.Location = New Point(163, 64)
        Me.lstFields.Name = "lstFields"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstFields, 4)
        Me.HelpProvider1.SetShowHelp(Me.lstFields, True)
        Me.lstFields.Size = New Size(154, 109)
        Me.lstFields.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.Label3.Location = New Point(163, 46)
        Me.Label3.Margin = New Padding(3, 11, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New Size(72, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "&Field Name:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.Label4.Location = New Point(323, 46)
        Me.Label4.Margin = New Padding(3, 11, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New Size(61, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "&Operator:"
        '
        'lstOp
        '
        Me.lstOp.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        Me.lstOp.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstOp, "Select one of these standard SQL operators; some operators require two condition" &
        "s (e.g., ""Between"") so a second Condition list will appear.")
        Me.lstOp.ItemHeight = 15
        Me.lstOp.Location = New Point(323, 64)
        Me.lstOp.Name = "lstOp"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstOp, 4)
        Me.HelpProvider1.SetShowHelp(Me.lstOp, True)
        Me.lstOp.Size = New Size(154, 109)
        Me.lstOp.TabIndex = 9
        '
        'txtSQL
        '
        Me.txtSQL.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSQL, 5)
        Me.HelpProvider1.SetHelpString(Me.txtSQL, "This shows the SQL query string resulting from the selections you made on this fo" &
        "rm. You can modify the SQL string before executing it.")
        Me.txtSQL.Location = New Point(3, 205)
        Me.txtSQL.Multiline = True
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.ScrollBars = ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtSQL, True)
        Me.txtSQL.Size = New Size(739, 296)
        Me.txtSQL.TabIndex = 15
        '
        'lblCondition1
        '
        Me.lblCondition1.AutoSize = True
        Me.lblCondition1.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.lblCondition1.Location = New Point(483, 46)
        Me.lblCondition1.Margin = New Padding(3, 11, 3, 0)
        Me.lblCondition1.Name = "lblCondition1"
        Me.lblCondition1.Size = New Size(63, 15)
        Me.lblCondition1.TabIndex = 6
        Me.lblCondition1.Text = "&Condition:"
        '
        'lblCondition2
        '
        Me.lblCondition2.AutoSize = True
        Me.lblCondition2.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.lblCondition2.Location = New Point(483, 90)
        Me.lblCondition2.Name = "lblCondition2"
        Me.lblCondition2.Size = New Size(45, 15)
        Me.lblCondition2.TabIndex = 11
        Me.lblCondition2.Text = "...a&nd..."
        Me.lblCondition2.Visible = False
        '
        'cboCombine
        '
        Me.cboCombine.Anchor = AnchorStyles.Left
        Me.cboCombine.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboCombine.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCombine, "When more than one selection criterion are specified, this appears so that you ca" &
        "n indicate how this new criterion is to combine with the previous criteria.")
        Me.cboCombine.Items.AddRange(New Object() {"And", "Or", "And Not", "Or Not"})
        Me.cboCombine.Location = New Point(323, 6)
        Me.cboCombine.Name = "cboCombine"
        Me.HelpProvider1.SetShowHelp(Me.cboCombine, True)
        Me.cboCombine.Size = New Size(89, 23)
        Me.cboCombine.TabIndex = 1
        Me.cboCombine.Visible = False
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        Me.btnAdd.AutoSize = True
        Me.btnAdd.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnAdd.BackColor = Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.btnAdd, 2)
        Me.HelpProvider1.SetHelpString(Me.btnAdd, "This will remember the previous criteria and ready another SQL ""where"" clause to " &
        "further refine your query.")
        Me.btnAdd.Location = New Point(618, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Padding = New Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnAdd, True)
        Me.btnAdd.Size = New Size(124, 29)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Tag = "NoMacro"
        Me.btnAdd.Text = "Add &More Criteria..."
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        Me.Label7.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label7, 5)
        Me.Label7.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.Label7.Location = New Point(3, 187)
        Me.Label7.Margin = New Padding(3, 11, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New Size(739, 15)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Resulting S&QL Statement (you can edit this before execution if you wish):"
        '
        'cboCondition1
        '
        Me.cboCondition1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboCondition1, 2)
        Me.cboCondition1.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCondition1, resources.GetString("cboCondition1.HelpString"))
        Me.cboCondition1.Location = New Point(483, 64)
        Me.cboCondition1.MaxDropDownItems = 16
        Me.cboCondition1.Name = "cboCondition1"
        Me.HelpProvider1.SetShowHelp(Me.cboCondition1, True)
        Me.cboCondition1.Size = New Size(259, 23)
        Me.cboCondition1.TabIndex = 10
        '
        'cboCondition2
        '
        Me.cboCondition2.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboCondition2, 2)
        Me.cboCondition2.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCondition2, "This only appears for selected operators (like ""Between"").")
        Me.cboCondition2.Location = New Point(483, 108)
        Me.cboCondition2.MaxDropDownItems = 16
        Me.cboCondition2.Name = "cboCondition2"
        Me.HelpProvider1.SetShowHelp(Me.cboCondition2, True)
        Me.cboCondition2.Size = New Size(259, 23)
        Me.cboCondition2.TabIndex = 12
        Me.cboCondition2.Visible = False
        '
        'chkAvail
        '
        Me.chkAvail.Anchor = AnchorStyles.Right
        Me.chkAvail.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkAvail, "When checked, the drop-down lists above will contain only the distinct values fou" &
        "nd within the currently selected table. It may take several seconds to refresh t" &
        "he lists if the data table is large.")
        Me.chkAvail.Location = New Point(457, 5)
        Me.chkAvail.Name = "chkAvail"
        Me.HelpProvider1.SetShowHelp(Me.chkAvail, True)
        Me.chkAvail.Size = New Size(279, 19)
        Me.chkAvail.TabIndex = 17
        Me.chkAvail.Text = "&Display available values in condition drop-down"
        Me.chkAvail.UseVisualStyleBackColor = True
        '
        'lnkSqlValid
        '
        Me.lnkSqlValid.Anchor = AnchorStyles.Right
        Me.HelpProvider1.SetHelpString(Me.lnkSqlValid, "Click this link to see if the SQL syntax is valid.")
        Me.lnkSqlValid.Location = New Point(557, 147)
        Me.lnkSqlValid.Name = "lnkSqlValid"
        Me.HelpProvider1.SetShowHelp(Me.lnkSqlValid, True)
        Me.lnkSqlValid.Size = New Size(161, 16)
        Me.lnkSqlValid.TabIndex = 13
        Me.lnkSqlValid.TabStop = True
        Me.lnkSqlValid.Text = "LinkLabel1"
        Me.lnkSqlValid.TextAlign = ContentAlignment.BottomRight
        '
        'picSqlValid
        '
        Me.picSqlValid.Anchor = AnchorStyles.Right
        Me.picSqlValid.Image = My.Resources.Resources.OK
        Me.picSqlValid.Location = New Point(726, 147)
        Me.picSqlValid.Name = "picSqlValid"
        Me.picSqlValid.Size = New Size(16, 16)
        Me.picSqlValid.SizeMode = PictureBoxSizeMode.AutoSize
        Me.picSqlValid.TabIndex = 21
        Me.picSqlValid.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.btnSave.AutoSize = True
        Me.btnSave.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSave, "You will be prompted to enter a unique name for this query specification. That way" &
        ", you can reuse the query on this, or any other table by clicking ""Saved Queries" &
        """ item on the Select menu.")
        Me.btnSave.Location = New Point(79, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New Size(72, 29)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "   &Save...   "
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save this query so it can be quickly rerun from the Saved Queries menu")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'chkAutoClose
        '
        Me.chkAutoClose.Anchor = AnchorStyles.Left
        Me.chkAutoClose.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkAutoClose, "If checked, will execute query and automatically close this form. This will also r" &
        "eset the associated User Preference.")
        Me.chkAutoClose.Location = New Point(157, 8)
        Me.chkAutoClose.Name = "chkAutoClose"
        Me.HelpProvider1.SetShowHelp(Me.chkAutoClose, True)
        Me.chkAutoClose.Size = New Size(144, 19)
        Me.chkAutoClose.TabIndex = 2
        Me.chkAutoClose.Text = "&Auto Close on Execute"
        Me.chkAutoClose.UseVisualStyleBackColor = True
        '
        'chkRowLimit
        '
        Me.chkRowLimit.Anchor = AnchorStyles.Left
        Me.chkRowLimit.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkRowLimit, "If checked, only the first specified number of rows will be returned from the que" &
        "ry. This can be helpful when testing new queries on large tables.")
        Me.chkRowLimit.Location = New Point(3, 5)
        Me.chkRowLimit.Name = "chkRowLimit"
        Me.HelpProvider1.SetShowHelp(Me.chkRowLimit, True)
        Me.chkRowLimit.Size = New Size(306, 19)
        Me.chkRowLimit.TabIndex = 0
        Me.chkRowLimit.Text = "&Limit query results to this maximum number of rows:"
        Me.chkRowLimit.UseVisualStyleBackColor = True
        '
        'txtRowLimit
        '
        Me.txtRowLimit.Anchor = AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.txtRowLimit, "If checked, only the first specified number of rows will be returned from the que" &
        "ry. This can be helpful when testing new queries on large tables.")
        Me.txtRowLimit.Location = New Point(315, 3)
        Me.txtRowLimit.Name = "txtRowLimit"
        Me.HelpProvider1.SetShowHelp(Me.txtRowLimit, True)
        Me.txtRowLimit.Size = New Size(80, 23)
        Me.txtRowLimit.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = Color.Transparent
        Me.btnHelp.ImageAlign = ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New Point(3, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New Padding(2)
        Me.btnHelp.Size = New Size(70, 29)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Tag = "NoMacro"
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), ImageListStreamer)
        Me.ImageList1.TransparentColor = Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Relationships.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Help.png")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 22.22222!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 22.222223!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 22.222223!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.333332!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.tblLimit, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCombine, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSQL, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cboOption, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.picSqlValid, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboCondition2, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lstOp, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstFields, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboCondition1, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstTables, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkSqlValid, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCondition1, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCondition2, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cboCombine, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAdd, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 10)
        Me.TableLayoutPanel1.Dock = DockStyle.Fill
        Me.TableLayoutPanel1.Location = New Point(8, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.Size = New Size(745, 609)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'tblLimit
        '
        Me.tblLimit.AutoSize = True
        Me.tblLimit.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.tblLimit.ColumnCount = 3
        Me.TableLayoutPanel1.SetColumnSpan(Me.tblLimit, 5)
        Me.tblLimit.ColumnStyles.Add(New ColumnStyle())
        Me.tblLimit.ColumnStyles.Add(New ColumnStyle())
        Me.tblLimit.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50.0!))
        Me.tblLimit.Controls.Add(Me.chkRowLimit, 0, 0)
        Me.tblLimit.Controls.Add(Me.txtRowLimit, 1, 0)
        Me.tblLimit.Controls.Add(Me.chkAvail, 2, 0)
        Me.tblLimit.Dock = DockStyle.Fill
        Me.tblLimit.Location = New Point(3, 536)
        Me.tblLimit.Name = "tblLimit"
        Me.tblLimit.RowCount = 1
        Me.tblLimit.RowStyles.Add(New RowStyle())
        Me.tblLimit.Size = New Size(739, 29)
        Me.tblLimit.TabIndex = 22
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 5)
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.chkAutoClose, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClose, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnExecute, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectAll, 3, 0)
        Me.TableLayoutPanel2.Location = New Point(3, 571)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New Size(739, 35)
        Me.TableLayoutPanel2.TabIndex = 18
        '
        'frmSQLQuery
        '
        Me.AcceptButton = Me.btnExecute
        Me.AutoScaleBaseSize = New Size(6, 16)
        Me.BackColor = SystemColors.Control
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New Size(761, 625)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New Size(537, 409)
        Me.Name = "frmSQLQuery"
        Me.Padding = New Padding(8)
        Me.SizeGripStyle = SizeGripStyle.Show
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "SQL Query"
        CType(Me.picSqlValid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tblLimit.ResumeLayout(False)
        Me.tblLimit.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboOption As System.Windows.Forms.ComboBox
    Friend WithEvents lblCombine As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstTables As System.Windows.Forms.ListBox
    Friend WithEvents lstFields As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstOp As System.Windows.Forms.ListBox
    Friend WithEvents txtSQL As System.Windows.Forms.TextBox
    Friend WithEvents lblCondition1 As System.Windows.Forms.Label
    Friend WithEvents lblCondition2 As System.Windows.Forms.Label
    Friend WithEvents cboCombine As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboCondition1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCondition2 As System.Windows.Forms.ComboBox
    Friend WithEvents chkAvail As System.Windows.Forms.CheckBox
    Friend WithEvents lnkSqlValid As System.Windows.Forms.LinkLabel
    Friend WithEvents picSqlValid As System.Windows.Forms.PictureBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents chkAutoClose As CheckBox
    Friend WithEvents tblLimit As TableLayoutPanel
    Friend WithEvents chkRowLimit As CheckBox
    Friend WithEvents txtRowLimit As TextBox
End Class
