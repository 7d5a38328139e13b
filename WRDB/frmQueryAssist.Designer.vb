Partial Class frmQueryAssist
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueryAssist))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAvail = New System.Windows.Forms.CheckBox()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnSelectFromGroups = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnClearSelected = New System.Windows.Forms.Button()
        Me.pnlValues = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblStrings = New System.Windows.Forms.TableLayoutPanel()
        Me.optNullStr = New System.Windows.Forms.RadioButton()
        Me.optListStr = New System.Windows.Forms.RadioButton()
        Me.optEqualStr = New System.Windows.Forms.RadioButton()
        Me.optWildcardStr = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tblValues = New System.Windows.Forms.TableLayoutPanel()
        Me.optNullValue = New System.Windows.Forms.RadioButton()
        Me.optList = New System.Windows.Forms.RadioButton()
        Me.optEqual = New System.Windows.Forms.RadioButton()
        Me.optLess = New System.Windows.Forms.RadioButton()
        Me.optNotRange = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.optGreater = New System.Windows.Forms.RadioButton()
        Me.optRange = New System.Windows.Forms.RadioButton()
        Me.tblDates = New System.Windows.Forms.TableLayoutPanel()
        Me.optNull = New System.Windows.Forms.RadioButton()
        Me.optDate = New System.Windows.Forms.RadioButton()
        Me.optDTRange = New System.Windows.Forms.RadioButton()
        Me.optMonthYear = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optYear = New System.Windows.Forms.RadioButton()
        Me.optTime = New System.Windows.Forms.RadioButton()
        Me.optMonth = New System.Windows.Forms.RadioButton()
        Me.optDateTime = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.btnDisplayList = New System.Windows.Forms.Button()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.cboSelectOption = New System.Windows.Forms.ComboBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK2 = New System.Windows.Forms.Button()
        Me.btnCancel2 = New System.Windows.Forms.Button()
        Me.pnlSupport = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSelected = New System.Windows.Forms.Label()
        Me.lstSelected = New System.Windows.Forms.ListBox()
        Me.lblAvailableValues = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgSupport = New System.Windows.Forms.DataGridView()
        Me.btnGIS = New System.Windows.Forms.Button()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.lblSelectedValues = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblStandBy = New System.Windows.Forms.Label()
        Me.pnlStandBy = New System.Windows.Forms.Panel()
        Me.pnlValues.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.tblStrings.SuspendLayout()
        Me.tblValues.SuspendLayout()
        Me.tblDates.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.pnlSupport.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.dgSupport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStandBy.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Enabled = False
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnOK.Location = New System.Drawing.Point(3, 215)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(2)
        Me.btnOK.Size = New System.Drawing.Size(120, 29)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnCancel.Location = New System.Drawing.Point(129, 215)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Size = New System.Drawing.Size(121, 29)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkAvail
        '
        Me.chkAvail.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkAvail.AutoSize = True
        Me.TableLayoutPanel7.SetColumnSpan(Me.chkAvail, 2)
        Me.chkAvail.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.chkAvail, "When checked, the drop-down lists above will contain only the distinct values found" &
        " within the currently selected table. It may take several seconds to refresh " &
        "the lists if the data table is large.")
        Me.chkAvail.Location = New System.Drawing.Point(3, 220)
        Me.chkAvail.Name = "chkAvail"
        Me.HelpProvider1.SetShowHelp(Me.chkAvail, True)
        Me.chkAvail.Size = New System.Drawing.Size(216, 19)
        Me.chkAvail.TabIndex = 6
        Me.chkAvail.Text = "&Display only values in Working table"
        Me.ToolTip1.SetToolTip(Me.chkAvail, "When checked, will display only those values in the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Support table that are found in the" &
        " current browser;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "otherwise, all Support table records are shown")
        Me.chkAvail.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.AutoSize = True
        Me.btnSelectAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.SetColumnSpan(Me.btnSelectAll, 2)
        Me.btnSelectAll.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnSelectAll, "All records displayed in the table above will be selected; you can then click ""A" &
        "dd Selected"" to move them to the Selected Values list (or use Cntl-Click to rem" &
        "ove some items first).")
        Me.btnSelectAll.Location = New System.Drawing.Point(658, 215)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAll, True)
        Me.btnSelectAll.Size = New System.Drawing.Size(152, 29)
        Me.btnSelectAll.TabIndex = 8
        Me.btnSelectAll.Text = "Select &All Records"
        Me.ToolTip1.SetToolTip(Me.btnSelectAll, "Select all records displayed in the table")
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnSelectFromGroups
        '
        Me.btnSelectFromGroups.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelectFromGroups.AutoSize = True
        Me.btnSelectFromGroups.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSelectFromGroups.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnSelectFromGroups, "This will display a selection dialog and allow you to select a group name; all it" &
        "ems contained in that group will be included in the ""Selected Values"" list.")
        Me.btnSelectFromGroups.Location = New System.Drawing.Point(506, 215)
        Me.btnSelectFromGroups.Name = "btnSelectFromGroups"
        Me.btnSelectFromGroups.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSelectFromGroups, True)
        Me.btnSelectFromGroups.Size = New System.Drawing.Size(146, 29)
        Me.btnSelectFromGroups.TabIndex = 7
        Me.btnSelectFromGroups.Text = "    Select from &Groups    "
        Me.ToolTip1.SetToolTip(Me.btnSelectFromGroups, "Select records contained in a specified group")
        Me.btnSelectFromGroups.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.AutoSize = True
        Me.btnAdd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAdd.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnAdd, "Add selected records to the list above; you can also add individual records by do" &
        "uble-clicking on them. Add multiple records by clicking while holding the Shift " &
        "or Cntl keys, then click this button.")
        Me.btnAdd.Location = New System.Drawing.Point(3, 180)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnAdd, True)
        Me.btnAdd.Size = New System.Drawing.Size(120, 29)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add &Selected"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Add selected records to the list above")
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnClearSelected
        '
        Me.btnClearSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearSelected.AutoSize = True
        Me.btnClearSelected.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClearSelected.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnClearSelected, "This will remove all items from the list above, and therefore remove the criterio" &
        "n for this field.")
        Me.btnClearSelected.Location = New System.Drawing.Point(129, 180)
        Me.btnClearSelected.Name = "btnClearSelected"
        Me.btnClearSelected.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnClearSelected, True)
        Me.btnClearSelected.Size = New System.Drawing.Size(121, 29)
        Me.btnClearSelected.TabIndex = 3
        Me.btnClearSelected.Text = "&Clear All"
        Me.ToolTip1.SetToolTip(Me.btnClearSelected, "Remove all items in the list above")
        Me.btnClearSelected.UseVisualStyleBackColor = True
        '
        'pnlValues
        '
        Me.pnlValues.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlValues.Controls.Add(Me.TableLayoutPanel5)
        Me.pnlValues.Location = New System.Drawing.Point(12, 105)
        Me.pnlValues.Name = "pnlValues"
        Me.pnlValues.Size = New System.Drawing.Size(916, 350)
        Me.pnlValues.TabIndex = 1
        Me.pnlValues.Visible = False
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.tblStrings, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tblValues, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tblDates, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel1, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel2, 3, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(916, 350)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'tblStrings
        '
        Me.tblStrings.AutoSize = True
        Me.tblStrings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblStrings.ColumnCount = 1
        Me.tblStrings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblStrings.Controls.Add(Me.optNullStr, 0, 4)
        Me.tblStrings.Controls.Add(Me.optListStr, 0, 3)
        Me.tblStrings.Controls.Add(Me.optEqualStr, 0, 1)
        Me.tblStrings.Controls.Add(Me.optWildcardStr, 0, 2)
        Me.tblStrings.Controls.Add(Me.Label4, 0, 0)
        Me.tblStrings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblStrings.Location = New System.Drawing.Point(350, 3)
        Me.tblStrings.Name = "tblStrings"
        Me.tblStrings.RowCount = 6
        Me.tblStrings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStrings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStrings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStrings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStrings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStrings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblStrings.Size = New System.Drawing.Size(172, 303)
        Me.tblStrings.TabIndex = 2
        Me.tblStrings.Visible = False
        '
        'optNullStr
        '
        Me.optNullStr.AutoSize = True
        Me.optNullStr.CausesValidation = False
        Me.optNullStr.Location = New System.Drawing.Point(3, 97)
        Me.optNullStr.Name = "optNullStr"
        Me.optNullStr.Size = New System.Drawing.Size(166, 19)
        Me.optNullStr.TabIndex = 4
        Me.optNullStr.TabStop = True
        Me.optNullStr.Text = "string not specified (NULL)"
        Me.optNullStr.UseVisualStyleBackColor = True
        '
        'optListStr
        '
        Me.optListStr.AutoSize = True
        Me.optListStr.CausesValidation = False
        Me.optListStr.Location = New System.Drawing.Point(3, 72)
        Me.optListStr.Name = "optListStr"
        Me.optListStr.Size = New System.Drawing.Size(114, 19)
        Me.optListStr.TabIndex = 3
        Me.optListStr.TabStop = True
        Me.optListStr.Text = "in a list of strings"
        Me.optListStr.UseVisualStyleBackColor = True
        '
        'optEqualStr
        '
        Me.optEqualStr.AutoSize = True
        Me.optEqualStr.CausesValidation = False
        Me.optEqualStr.Location = New System.Drawing.Point(3, 22)
        Me.optEqualStr.Name = "optEqualStr"
        Me.optEqualStr.Size = New System.Drawing.Size(110, 19)
        Me.optEqualStr.TabIndex = 1
        Me.optEqualStr.TabStop = True
        Me.optEqualStr.Text = "equal to a string"
        Me.optEqualStr.UseVisualStyleBackColor = True
        '
        'optWildcardStr
        '
        Me.optWildcardStr.AutoSize = True
        Me.optWildcardStr.CausesValidation = False
        Me.optWildcardStr.Location = New System.Drawing.Point(3, 47)
        Me.optWildcardStr.Name = "optWildcardStr"
        Me.optWildcardStr.Size = New System.Drawing.Size(133, 19)
        Me.optWildcardStr.TabIndex = 2
        Me.optWildcardStr.TabStop = True
        Me.optWildcardStr.Text = "like a wildcard string"
        Me.optWildcardStr.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(2)
        Me.Label4.Size = New System.Drawing.Size(99, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Select if field is:"
        '
        'tblValues
        '
        Me.tblValues.AutoSize = True
        Me.tblValues.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblValues.ColumnCount = 1
        Me.tblValues.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblValues.Controls.Add(Me.optNullValue, 0, 7)
        Me.tblValues.Controls.Add(Me.optList, 0, 6)
        Me.tblValues.Controls.Add(Me.optEqual, 0, 1)
        Me.tblValues.Controls.Add(Me.optLess, 0, 2)
        Me.tblValues.Controls.Add(Me.optNotRange, 0, 5)
        Me.tblValues.Controls.Add(Me.Label3, 0, 0)
        Me.tblValues.Controls.Add(Me.optGreater, 0, 3)
        Me.tblValues.Controls.Add(Me.optRange, 0, 4)
        Me.tblValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblValues.Location = New System.Drawing.Point(174, 3)
        Me.tblValues.Name = "tblValues"
        Me.tblValues.RowCount = 9
        Me.tblValues.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblValues.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblValues.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblValues.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblValues.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblValues.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblValues.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblValues.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblValues.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblValues.Size = New System.Drawing.Size(170, 303)
        Me.tblValues.TabIndex = 1
        Me.tblValues.Visible = False
        '
        'optNullValue
        '
        Me.optNullValue.AutoSize = True
        Me.optNullValue.CausesValidation = False
        Me.optNullValue.Location = New System.Drawing.Point(3, 172)
        Me.optNullValue.Name = "optNullValue"
        Me.optNullValue.Size = New System.Drawing.Size(164, 19)
        Me.optNullValue.TabIndex = 7
        Me.optNullValue.TabStop = True
        Me.optNullValue.Text = "value not specified (NULL)"
        Me.optNullValue.UseVisualStyleBackColor = True
        '
        'optList
        '
        Me.optList.AutoSize = True
        Me.optList.CausesValidation = False
        Me.optList.Location = New System.Drawing.Point(3, 147)
        Me.optList.Name = "optList"
        Me.optList.Size = New System.Drawing.Size(112, 19)
        Me.optList.TabIndex = 6
        Me.optList.TabStop = True
        Me.optList.Text = "in a list of values"
        Me.optList.UseVisualStyleBackColor = True
        '
        'optEqual
        '
        Me.optEqual.AutoSize = True
        Me.optEqual.CausesValidation = False
        Me.optEqual.Location = New System.Drawing.Point(3, 22)
        Me.optEqual.Name = "optEqual"
        Me.optEqual.Size = New System.Drawing.Size(108, 19)
        Me.optEqual.TabIndex = 1
        Me.optEqual.TabStop = True
        Me.optEqual.Text = "equal to a value"
        Me.optEqual.UseVisualStyleBackColor = True
        '
        'optLess
        '
        Me.optLess.AutoSize = True
        Me.optLess.CausesValidation = False
        Me.optLess.Location = New System.Drawing.Point(3, 47)
        Me.optLess.Name = "optLess"
        Me.optLess.Size = New System.Drawing.Size(111, 19)
        Me.optLess.TabIndex = 2
        Me.optLess.TabStop = True
        Me.optLess.Text = "less than a value"
        Me.optLess.UseVisualStyleBackColor = True
        '
        'optNotRange
        '
        Me.optNotRange.AutoSize = True
        Me.optNotRange.CausesValidation = False
        Me.optNotRange.Location = New System.Drawing.Point(3, 122)
        Me.optNotRange.Name = "optNotRange"
        Me.optNotRange.Size = New System.Drawing.Size(148, 19)
        Me.optNotRange.TabIndex = 5
        Me.optNotRange.TabStop = True
        Me.optNotRange.Text = "not in a range of values"
        Me.optNotRange.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(2)
        Me.Label3.Size = New System.Drawing.Size(99, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Select if field is:"
        '
        'optGreater
        '
        Me.optGreater.AutoSize = True
        Me.optGreater.CausesValidation = False
        Me.optGreater.Location = New System.Drawing.Point(3, 72)
        Me.optGreater.Name = "optGreater"
        Me.optGreater.Size = New System.Drawing.Size(129, 19)
        Me.optGreater.TabIndex = 3
        Me.optGreater.TabStop = True
        Me.optGreater.Text = "greater than a value"
        Me.optGreater.UseVisualStyleBackColor = True
        '
        'optRange
        '
        Me.optRange.AutoSize = True
        Me.optRange.CausesValidation = False
        Me.optRange.Location = New System.Drawing.Point(3, 97)
        Me.optRange.Name = "optRange"
        Me.optRange.Size = New System.Drawing.Size(127, 19)
        Me.optRange.TabIndex = 4
        Me.optRange.TabStop = True
        Me.optRange.Text = "in a range of values"
        Me.optRange.UseVisualStyleBackColor = True
        '
        'tblDates
        '
        Me.tblDates.AutoSize = True
        Me.tblDates.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDates.ColumnCount = 1
        Me.tblDates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDates.Controls.Add(Me.optNull, 0, 8)
        Me.tblDates.Controls.Add(Me.optDate, 0, 1)
        Me.tblDates.Controls.Add(Me.optDTRange, 0, 7)
        Me.tblDates.Controls.Add(Me.optMonthYear, 0, 4)
        Me.tblDates.Controls.Add(Me.Label2, 0, 0)
        Me.tblDates.Controls.Add(Me.optYear, 0, 6)
        Me.tblDates.Controls.Add(Me.optTime, 0, 2)
        Me.tblDates.Controls.Add(Me.optMonth, 0, 5)
        Me.tblDates.Controls.Add(Me.optDateTime, 0, 3)
        Me.tblDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblDates.Location = New System.Drawing.Point(3, 3)
        Me.tblDates.Name = "tblDates"
        Me.tblDates.RowCount = 10
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblDates.Size = New System.Drawing.Size(165, 303)
        Me.tblDates.TabIndex = 0
        Me.tblDates.Visible = False
        '
        'optNull
        '
        Me.optNull.AutoSize = True
        Me.optNull.CausesValidation = False
        Me.optNull.Location = New System.Drawing.Point(3, 197)
        Me.optNull.Name = "optNull"
        Me.optNull.Size = New System.Drawing.Size(159, 19)
        Me.optNull.TabIndex = 8
        Me.optNull.TabStop = True
        Me.optNull.Text = "date not specified (NULL)"
        Me.optNull.UseVisualStyleBackColor = True
        '
        'optDate
        '
        Me.optDate.AutoSize = True
        Me.optDate.CausesValidation = False
        Me.optDate.Location = New System.Drawing.Point(3, 22)
        Me.optDate.Name = "optDate"
        Me.optDate.Size = New System.Drawing.Size(48, 19)
        Me.optDate.TabIndex = 1
        Me.optDate.TabStop = True
        Me.optDate.Text = "date"
        Me.optDate.UseVisualStyleBackColor = True
        '
        'optDTRange
        '
        Me.optDTRange.AutoSize = True
        Me.optDTRange.CausesValidation = False
        Me.optDTRange.Location = New System.Drawing.Point(3, 172)
        Me.optDTRange.Name = "optDTRange"
        Me.optDTRange.Size = New System.Drawing.Size(100, 19)
        Me.optDTRange.TabIndex = 7
        Me.optDTRange.TabStop = True
        Me.optDTRange.Text = "range of dates"
        Me.optDTRange.UseVisualStyleBackColor = True
        '
        'optMonthYear
        '
        Me.optMonthYear.AutoSize = True
        Me.optMonthYear.CausesValidation = False
        Me.optMonthYear.Location = New System.Drawing.Point(3, 97)
        Me.optMonthYear.Name = "optMonthYear"
        Me.optMonthYear.Size = New System.Drawing.Size(109, 19)
        Me.optMonthYear.TabIndex = 4
        Me.optMonthYear.TabStop = True
        Me.optMonthYear.Text = "month and year"
        Me.optMonthYear.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(2)
        Me.Label2.Size = New System.Drawing.Size(99, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Select if field is:"
        '
        'optYear
        '
        Me.optYear.AutoSize = True
        Me.optYear.CausesValidation = False
        Me.optYear.Location = New System.Drawing.Point(3, 147)
        Me.optYear.Name = "optYear"
        Me.optYear.Size = New System.Drawing.Size(47, 19)
        Me.optYear.TabIndex = 6
        Me.optYear.TabStop = True
        Me.optYear.Text = "year"
        Me.optYear.UseVisualStyleBackColor = True
        '
        'optTime
        '
        Me.optTime.AutoSize = True
        Me.optTime.CausesValidation = False
        Me.optTime.Location = New System.Drawing.Point(3, 47)
        Me.optTime.Name = "optTime"
        Me.optTime.Size = New System.Drawing.Size(49, 19)
        Me.optTime.TabIndex = 2
        Me.optTime.TabStop = True
        Me.optTime.Text = "time"
        Me.optTime.UseVisualStyleBackColor = True
        '
        'optMonth
        '
        Me.optMonth.AutoSize = True
        Me.optMonth.CausesValidation = False
        Me.optMonth.Location = New System.Drawing.Point(3, 122)
        Me.optMonth.Name = "optMonth"
        Me.optMonth.Size = New System.Drawing.Size(74, 19)
        Me.optMonth.TabIndex = 5
        Me.optMonth.TabStop = True
        Me.optMonth.Text = "month(s)"
        Me.optMonth.UseVisualStyleBackColor = True
        '
        'optDateTime
        '
        Me.optDateTime.AutoSize = True
        Me.optDateTime.CausesValidation = False
        Me.optDateTime.Location = New System.Drawing.Point(3, 72)
        Me.optDateTime.Name = "optDateTime"
        Me.optDateTime.Size = New System.Drawing.Size(98, 19)
        Me.optDateTime.TabIndex = 3
        Me.optDateTime.TabStop = True
        Me.optDateTime.Text = "date and time"
        Me.optDateTime.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.txt1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDisplayList, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txt2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSelectOption, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(528, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(385, 303)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'txt1
        '
        Me.txt1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txt1.Location = New System.Drawing.Point(3, 42)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(379, 23)
        Me.txt1.TabIndex = 1
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.mnuSep, Me.mnuSelectAll})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(127, 140)
        '
        'mnuCut
        '
        Me.mnuCut.Image = My.Resources.Resources.CutHS
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.Size = New System.Drawing.Size(126, 26)
        Me.mnuCut.Text = "Cu&t"
        '
        'mnuCopy
        '
        Me.mnuCopy.Image = My.Resources.Resources.CopyHS
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(126, 26)
        Me.mnuCopy.Text = "Cop&y"
        '
        'mnuPaste
        '
        Me.mnuPaste.Image = My.Resources.Resources.PasteHS
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.Size = New System.Drawing.Size(126, 26)
        Me.mnuPaste.Text = "&Paste"
        Me.mnuPaste.ToolTipText = "Paste contents of clipboard to textbox. Note that list delimited by tabs or retur" &
    "ns (such as from a spreadsheet) will be correctly parsed when pasted."
        '
        'mnuDelete
        '
        Me.mnuDelete.Image = My.Resources.Resources.deletehs
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(126, 26)
        Me.mnuDelete.Text = "&Delete"
        '
        'mnuSep
        '
        Me.mnuSep.Name = "mnuSep"
        Me.mnuSep.Size = New System.Drawing.Size(123, 6)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(126, 26)
        Me.mnuSelectAll.Text = "Select &All"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl2.Location = New System.Drawing.Point(3, 68)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Padding = New System.Windows.Forms.Padding(0, 12, 0, 12)
        Me.lbl2.Size = New System.Drawing.Size(27, 39)
        Me.lbl2.TabIndex = 2
        Me.lbl2.Text = "lbl2"
        '
        'btnDisplayList
        '
        Me.btnDisplayList.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDisplayList.AutoSize = True
        Me.btnDisplayList.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisplayList.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnDisplayList, "Click this to get a list of unique values found in the table being queries; then d" &
        "ouble-click a value to place into text box.")
        Me.btnDisplayList.Location = New System.Drawing.Point(102, 212)
        Me.btnDisplayList.Margin = New System.Windows.Forms.Padding(3, 25, 3, 3)
        Me.btnDisplayList.Name = "btnDisplayList"
        Me.btnDisplayList.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnDisplayList, True)
        Me.btnDisplayList.Size = New System.Drawing.Size(181, 29)
        Me.btnDisplayList.TabIndex = 5
        Me.btnDisplayList.Text = "&Display List of Available Values"
        '
        'txt2
        '
        Me.txt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txt2.Location = New System.Drawing.Point(3, 110)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(379, 23)
        Me.txt2.TabIndex = 3
        '
        'cboSelectOption
        '
        Me.cboSelectOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSelectOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectOption.FormattingEnabled = True
        Me.cboSelectOption.Location = New System.Drawing.Point(3, 161)
        Me.cboSelectOption.Margin = New System.Windows.Forms.Padding(3, 25, 3, 3)
        Me.cboSelectOption.Name = "cboSelectOption"
        Me.cboSelectOption.Size = New System.Drawing.Size(379, 23)
        Me.cboSelectOption.TabIndex = 4
        Me.cboSelectOption.Visible = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl1.Location = New System.Drawing.Point(3, 0)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Padding = New System.Windows.Forms.Padding(0, 12, 0, 12)
        Me.lbl1.Size = New System.Drawing.Size(379, 39)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "lbl1"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnOK2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel2, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(751, 312)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(162, 35)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'btnOK2
        '
        Me.btnOK2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK2.AutoSize = True
        Me.btnOK2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK2.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK2.Enabled = False
        Me.btnOK2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnOK2.Location = New System.Drawing.Point(3, 3)
        Me.btnOK2.Name = "btnOK2"
        Me.btnOK2.Padding = New System.Windows.Forms.Padding(2)
        Me.btnOK2.Size = New System.Drawing.Size(75, 29)
        Me.btnOK2.TabIndex = 0
        Me.btnOK2.Text = "OK"
        Me.btnOK2.UseVisualStyleBackColor = True
        '
        'btnCancel2
        '
        Me.btnCancel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel2.AutoSize = True
        Me.btnCancel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel2.CausesValidation = False
        Me.btnCancel2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnCancel2.Location = New System.Drawing.Point(84, 3)
        Me.btnCancel2.Name = "btnCancel2"
        Me.btnCancel2.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCancel2.Size = New System.Drawing.Size(75, 29)
        Me.btnCancel2.TabIndex = 1
        Me.btnCancel2.Text = "   Cancel   "
        Me.btnCancel2.UseVisualStyleBackColor = True
        '
        'pnlSupport
        '
        Me.pnlSupport.Controls.Add(Me.TableLayoutPanel7)
        Me.pnlSupport.Location = New System.Drawing.Point(99, 474)
        Me.pnlSupport.Name = "pnlSupport"
        Me.pnlSupport.Size = New System.Drawing.Size(1066, 247)
        Me.pnlSupport.TabIndex = 3
        Me.pnlSupport.Visible = False
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 6
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel8, 5, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblAvailableValues, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.btnSelectFromGroups, 2, 4)
        Me.TableLayoutPanel7.Controls.Add(Me.chkAvail, 0, 4)
        Me.TableLayoutPanel7.Controls.Add(Me.dgSupport, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.btnGIS, 3, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.btnFind, 3, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.btnFilter, 4, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.btnSelectAll, 3, 4)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 5
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(1066, 247)
        Me.TableLayoutPanel7.TabIndex = 0
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.lblSelected, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.btnCancel, 1, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.btnOK, 0, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.lstSelected, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.btnAdd, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.btnClearSelected, 1, 2)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(813, 0)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 4
        Me.TableLayoutPanel7.SetRowSpan(Me.TableLayoutPanel8, 5)
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(253, 247)
        Me.TableLayoutPanel8.TabIndex = 9
        '
        'lblSelected
        '
        Me.lblSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblSelected.AutoSize = True
        Me.TableLayoutPanel8.SetColumnSpan(Me.lblSelected, 2)
        Me.lblSelected.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblSelected.Location = New System.Drawing.Point(3, 0)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Padding = New System.Windows.Forms.Padding(8)
        Me.lblSelected.Size = New System.Drawing.Size(247, 31)
        Me.lblSelected.TabIndex = 0
        Me.lblSelected.Text = "0 Items Selected"
        Me.lblSelected.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstSelected
        '
        Me.lstSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel8.SetColumnSpan(Me.lstSelected, 2)
        Me.lstSelected.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.lstSelected, "This is a list of the items you have selected. Move items to this list by clickin" &
        "g the ""Add Selected"" button or double-clicking on items to the left. To remove," &
        " double click items in this list.")
        Me.lstSelected.IntegralHeight = False
        Me.lstSelected.ItemHeight = 15
        Me.lstSelected.Location = New System.Drawing.Point(3, 34)
        Me.lstSelected.Name = "lstSelected"
        Me.HelpProvider1.SetShowHelp(Me.lstSelected, True)
        Me.lstSelected.Size = New System.Drawing.Size(247, 140)
        Me.lstSelected.TabIndex = 1
        '
        'lblAvailableValues
        '
        Me.lblAvailableValues.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAvailableValues.AutoSize = True
        Me.TableLayoutPanel7.SetColumnSpan(Me.lblAvailableValues, 3)
        Me.lblAvailableValues.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblAvailableValues.Location = New System.Drawing.Point(3, 10)
        Me.lblAvailableValues.Name = "lblAvailableValues"
        Me.lblAvailableValues.Size = New System.Drawing.Size(128, 15)
        Me.lblAvailableValues.TabIndex = 0
        Me.lblAvailableValues.Text = "Support Table Records:"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel7.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(3, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(325, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "(Double-click to select; click headings to sort; type to locate)"
        '
        'dgSupport
        '
        Me.dgSupport.AllowUserToAddRows = False
        Me.dgSupport.AllowUserToDeleteRows = False
        Me.dgSupport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgSupport.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgSupport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel7.SetColumnSpan(Me.dgSupport, 5)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgSupport.DefaultCellStyle = DataGridViewCellStyle2
        Me.HelpProvider1.SetHelpString(Me.dgSupport, resources.GetString("dgSupport.HelpString"))
        Me.dgSupport.Location = New System.Drawing.Point(3, 73)
        Me.dgSupport.Name = "dgSupport"
        Me.dgSupport.ReadOnly = True
        Me.dgSupport.RowHeadersWidth = 51
        Me.TableLayoutPanel7.SetRowSpan(Me.dgSupport, 2)
        Me.HelpProvider1.SetShowHelp(Me.dgSupport, True)
        Me.dgSupport.Size = New System.Drawing.Size(807, 136)
        Me.dgSupport.TabIndex = 5
        '
        'btnGIS
        '
        Me.btnGIS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGIS.AutoSize = True
        Me.btnGIS.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.SetColumnSpan(Me.btnGIS, 2)
        Me.btnGIS.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnGIS, "Open the GIS form and select from stations in browser (or, if running inside of B" &
        "ASINS, select the currently highlighted stations)")
        Me.btnGIS.Image = My.Resources.Resources.SearchWebHS
        Me.btnGIS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGIS.Location = New System.Drawing.Point(658, 3)
        Me.btnGIS.Name = "btnGIS"
        Me.btnGIS.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnGIS, True)
        Me.btnGIS.Size = New System.Drawing.Size(152, 29)
        Me.btnGIS.TabIndex = 1
        Me.btnGIS.Text = "     Select from &GIS Map..."
        Me.btnGIS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGIS.UseVisualStyleBackColor = True
        Me.btnGIS.Visible = False
        '
        'btnFind
        '
        Me.btnFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFind.AutoSize = True
        Me.btnFind.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFind.BackColor = System.Drawing.Color.Transparent
        Me.btnFind.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnFind, "Displays a Find dialog box that will search the displayed Support table for a val" &
        "ue you request.")
        Me.btnFind.Location = New System.Drawing.Point(658, 38)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnFind, True)
        Me.btnFind.Size = New System.Drawing.Size(77, 29)
        Me.btnFind.TabIndex = 3
        Me.btnFind.Text = "    &Find...    "
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFilter.AutoSize = True
        Me.btnFilter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFilter.BackColor = System.Drawing.Color.Transparent
        Me.btnFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnFilter, "Displays a Filter dialog so you can enter filtering criteria, reducing the number" &
        " of visible records on the form.")
        Me.btnFilter.Location = New System.Drawing.Point(741, 38)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnFilter, True)
        Me.btnFilter.Size = New System.Drawing.Size(69, 29)
        Me.btnFilter.TabIndex = 4
        Me.btnFilter.Text = "F&ilter..."
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'lblSelectedValues
        '
        Me.lblSelectedValues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblSelectedValues.AutoSize = True
        Me.lblSelectedValues.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblSelectedValues.Location = New System.Drawing.Point(-1830, 483)
        Me.lblSelectedValues.Name = "lblSelectedValues"
        Me.lblSelectedValues.Size = New System.Drawing.Size(139, 30)
        Me.lblSelectedValues.TabIndex = 2
        Me.lblSelectedValues.Text = "Selected Values:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Double-click to remove)"
        Me.lblSelectedValues.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStandBy
        '
        Me.lblStandBy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStandBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStandBy.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.lblStandBy.Location = New System.Drawing.Point(12, 16)
        Me.lblStandBy.Name = "lblStandBy"
        Me.lblStandBy.Size = New System.Drawing.Size(270, 56)
        Me.lblStandBy.TabIndex = 0
        Me.lblStandBy.Text = "Please stand by..."
        Me.lblStandBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlStandBy
        '
        Me.pnlStandBy.Controls.Add(Me.lblStandBy)
        Me.pnlStandBy.Location = New System.Drawing.Point(225, 12)
        Me.pnlStandBy.Name = "pnlStandBy"
        Me.pnlStandBy.Size = New System.Drawing.Size(295, 87)
        Me.pnlStandBy.TabIndex = 0
        '
        'frmQueryAssist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1345, 732)
        Me.Controls.Add(Me.lblSelectedValues)
        Me.Controls.Add(Me.pnlStandBy)
        Me.Controls.Add(Me.pnlSupport)
        Me.Controls.Add(Me.pnlValues)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(723, 260)
        Me.Name = "frmQueryAssist"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advanced Query Assistance"
        Me.pnlValues.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.tblStrings.ResumeLayout(False)
        Me.tblStrings.PerformLayout()
        Me.tblValues.ResumeLayout(False)
        Me.tblValues.PerformLayout()
        Me.tblDates.ResumeLayout(False)
        Me.tblDates.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.pnlSupport.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        CType(Me.dgSupport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStandBy.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
