Partial Class frmQuery
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmQuery))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtStationID = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtDateTime = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCCode = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.btnShowSQL = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.txtPCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtResult = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboOption = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnGIS = New System.Windows.Forms.Button()
        Me.btnOwner = New System.Windows.Forms.Button()
        Me.btnCreateUpdate = New System.Windows.Forms.Button()
        Me.btnTrackID = New System.Windows.Forms.Button()
        Me.btnValidated = New System.Windows.Forms.Button()
        Me.txtCreateUpdate = New System.Windows.Forms.TextBox()
        Me.txtTrackID = New System.Windows.Forms.TextBox()
        Me.txtOwner = New System.Windows.Forms.TextBox()
        Me.txtValidated = New System.Windows.Forms.TextBox()
        Me.btnSCode = New System.Windows.Forms.Button()
        Me.btnLCode = New System.Windows.Forms.Button()
        Me.txtSCode = New System.Windows.Forms.TextBox()
        Me.txtLCode = New System.Windows.Forms.TextBox()
        Me.btnQCode = New System.Windows.Forms.Button()
        Me.txtQCode = New System.Windows.Forms.TextBox()
        Me.btnRCode = New System.Windows.Forms.Button()
        Me.txtRCode = New System.Windows.Forms.TextBox()
        Me.btnDepthM = New System.Windows.Forms.Button()
        Me.txtDepthM = New System.Windows.Forms.TextBox()
        Me.txtLEWPct = New System.Windows.Forms.TextBox()
        Me.btnLEWPct = New System.Windows.Forms.Button()
        Me.btnAgency = New System.Windows.Forms.Button()
        Me.chkAutoClose = New System.Windows.Forms.CheckBox()
        Me.btnTestType = New System.Windows.Forms.Button()
        Me.btnAttachType = New System.Windows.Forms.Button()
        Me.btnSampleType = New System.Windows.Forms.Button()
        Me.btnSampleID = New System.Windows.Forms.Button()
        Me.btnComment = New System.Windows.Forms.Button()
        Me.btnResult = New System.Windows.Forms.Button()
        Me.btnCCode = New System.Windows.Forms.Button()
        Me.btnPCode = New System.Windows.Forms.Button()
        Me.btnDateTime = New System.Windows.Forms.Button()
        Me.btnStationID = New System.Windows.Forms.Button()
        Me.txtTestType = New System.Windows.Forms.TextBox()
        Me.txtAttachType = New System.Windows.Forms.TextBox()
        Me.txtSampleType = New System.Windows.Forms.TextBox()
        Me.txtSampleID = New System.Windows.Forms.TextBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.txtUnits = New System.Windows.Forms.TextBox()
        Me.btnUnits = New System.Windows.Forms.Button()
        Me.txtAgency = New System.Windows.Forms.TextBox()
        Me.txtRowLimit = New System.Windows.Forms.TextBox()
        Me.chkRowLimit = New System.Windows.Forms.CheckBox()
        Me.chkMore = New System.Windows.Forms.CheckBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblRowLimit = New System.Windows.Forms.TableLayoutPanel()
        Me.tblMore = New System.Windows.Forms.TableLayoutPanel()
        Me.tblWRDB8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPQual = New System.Windows.Forms.Label()
        Me.txtPQual = New System.Windows.Forms.TextBox()
        Me.btnPQual = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tblRowLimit.SuspendLayout()
        Me.tblMore.SuspendLayout()
        Me.tblWRDB8.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Station ID:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStationID
        '
        Me.txtStationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStationID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtStationID.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtStationID, resources.GetString("txtStationID.HelpString"))
        Me.txtStationID.Location = New System.Drawing.Point(87, 4)
        Me.txtStationID.Name = "txtStationID"
        Me.txtStationID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtStationID, True)
        Me.txtStationID.Size = New System.Drawing.Size(575, 23)
        Me.txtStationID.TabIndex = 1
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.mnuSep, Me.mnuSelectAll})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(131, 160)
        '
        'mnuCut
        '
        Me.mnuCut.Image = My.Resources.Resources.CutHS
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.Size = New System.Drawing.Size(130, 30)
        Me.mnuCut.Text = "Cu&t"
        '
        'mnuCopy
        '
        Me.mnuCopy.Image = My.Resources.Resources.CopyHS
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(130, 30)
        Me.mnuCopy.Text = "Cop&y"
        '
        'mnuPaste
        '
        Me.mnuPaste.Image = My.Resources.Resources.PasteHS
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.Size = New System.Drawing.Size(130, 30)
        Me.mnuPaste.Text = "&Paste"
        Me.mnuPaste.ToolTipText = "Paste contents of clipboard to textbox. Note that list delimited by tabs or retur" &
    "ns (such as from a spreadsheet) will be correctly parsed when pasted."
        '
        'mnuDelete
        '
        Me.mnuDelete.Image = My.Resources.Resources.deletehs
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(130, 30)
        Me.mnuDelete.Text = "&Delete"
        '
        'mnuSep
        '
        Me.mnuSep.Name = "mnuSep"
        Me.mnuSep.Size = New System.Drawing.Size(127, 6)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(130, 30)
        Me.mnuSelectAll.Text = "Select &All"
        '
        'txtDateTime
        '
        Me.txtDateTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtDateTime, 2)
        Me.txtDateTime.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtDateTime, "Date-time field: this is a partial SQL string ""Where clause"" that describes the cr" &
        "iterion for this field.")
        Me.txtDateTime.Location = New System.Drawing.Point(87, 36)
        Me.txtDateTime.Name = "txtDateTime"
        Me.HelpProvider1.SetShowHelp(Me.txtDateTime, True)
        Me.txtDateTime.Size = New System.Drawing.Size(607, 23)
        Me.txtDateTime.TabIndex = 5
        Me.txtDateTime.WordWrap = False
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "&Date-time:     "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 15)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "&CCode:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCCode
        '
        Me.txtCCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtCCode, 2)
        Me.txtCCode.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtCCode, resources.GetString("txtCCode.HelpString"))
        Me.txtCCode.Location = New System.Drawing.Point(87, 98)
        Me.txtCCode.Name = "txtCCode"
        Me.HelpProvider1.SetShowHelp(Me.txtCCode, True)
        Me.txtCCode.Size = New System.Drawing.Size(607, 23)
        Me.txtCCode.TabIndex = 11
        Me.txtCCode.WordWrap = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnClose, "This will close the form; the last query you executed will be active for all follo" &
        "wing operations until you perform another query.")
        Me.btnClose.Location = New System.Drawing.Point(679, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnClose, True)
        Me.btnClose.Size = New System.Drawing.Size(74, 29)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "    Close    "
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnExecute
        '
        Me.btnExecute.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnExecute.AutoSize = True
        Me.btnExecute.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExecute.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.HelpProvider1.SetHelpString(Me.btnExecute, resources.GetString("btnExecute.HelpString"))
        Me.btnExecute.Location = New System.Drawing.Point(606, 0)
        Me.btnExecute.Margin = New System.Windows.Forms.Padding(0)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnExecute, True)
        Me.btnExecute.Size = New System.Drawing.Size(73, 29)
        Me.btnExecute.TabIndex = 5
        Me.btnExecute.Text = "  &Execute  "
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'btnShowSQL
        '
        Me.btnShowSQL.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnShowSQL.AutoSize = True
        Me.btnShowSQL.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnShowSQL, resources.GetString("btnShowSQL.HelpString"))
        Me.btnShowSQL.Location = New System.Drawing.Point(157, 0)
        Me.btnShowSQL.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShowSQL.Name = "btnShowSQL"
        Me.btnShowSQL.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnShowSQL, True)
        Me.btnShowSQL.Size = New System.Drawing.Size(86, 29)
        Me.btnShowSQL.TabIndex = 2
        Me.btnShowSQL.Text = "  Show S&QL  "
        Me.btnShowSQL.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectAll.AutoSize = True
        Me.btnSelectAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSelectAll, resources.GetString("btnSelectAll.HelpString"))
        Me.btnSelectAll.Location = New System.Drawing.Point(531, 0)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAll, True)
        Me.btnSelectAll.Size = New System.Drawing.Size(75, 29)
        Me.btnSelectAll.TabIndex = 4
        Me.btnSelectAll.Text = " Select &All "
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'txtPCode
        '
        Me.txtPCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtPCode, 2)
        Me.txtPCode.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtPCode, resources.GetString("txtPCode.HelpString"))
        Me.txtPCode.Location = New System.Drawing.Point(87, 67)
        Me.txtPCode.Name = "txtPCode"
        Me.HelpProvider1.SetShowHelp(Me.txtPCode, True)
        Me.txtPCode.Size = New System.Drawing.Size(607, 23)
        Me.txtPCode.TabIndex = 8
        Me.txtPCode.WordWrap = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 15)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "&PCode:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtResult
        '
        Me.txtResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtResult, 2)
        Me.txtResult.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtResult, resources.GetString("txtResult.HelpString"))
        Me.txtResult.Location = New System.Drawing.Point(87, 129)
        Me.txtResult.Name = "txtResult"
        Me.HelpProvider1.SetShowHelp(Me.txtResult, True)
        Me.txtResult.Size = New System.Drawing.Size(607, 23)
        Me.txtResult.TabIndex = 14
        Me.txtResult.WordWrap = False
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 133)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 15)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "&Result:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboOption
        '
        Me.cboOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboOption, 4)
        Me.cboOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOption.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboOption, resources.GetString("cboOption.HelpString"))
        Me.cboOption.Items.AddRange(New Object() {"Select from browser and create new result set", "Select from all open browsers and create new result set", "Select from browser and append to previous result set", "Select from previous results set and replace (drill-down)"})
        Me.cboOption.Location = New System.Drawing.Point(3, 473)
        Me.cboOption.Margin = New System.Windows.Forms.Padding(3, 9, 3, 9)
        Me.cboOption.Name = "cboOption"
        Me.HelpProvider1.SetShowHelp(Me.cboOption, True)
        Me.cboOption.Size = New System.Drawing.Size(753, 23)
        Me.cboOption.TabIndex = 19
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.AutoSize = True
        Me.btnSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSave, "You will be prompted to enter a unique name for this query specification. That way" &
        ", you can reuse the query on this, or any other table by clicking ""Saved Querie" &
        "s"" item on the Select menu.")
        Me.btnSave.Location = New System.Drawing.Point(79, 0)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New System.Drawing.Size(78, 29)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "    &Save...    "
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnGIS
        '
        Me.btnGIS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGIS.AutoSize = True
        Me.btnGIS.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnGIS, "Click this button to open the GIS form and select multiple stations on the map")
        Me.btnGIS.Image = My.Resources.Resources.SearchWebHS
        Me.btnGIS.Location = New System.Drawing.Point(668, 3)
        Me.btnGIS.Name = "btnGIS"
        Me.btnGIS.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnGIS, True)
        Me.btnGIS.Size = New System.Drawing.Size(26, 26)
        Me.btnGIS.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnGIS, "Select on GIS map")
        Me.btnGIS.UseVisualStyleBackColor = True
        '
        'btnOwner
        '
        Me.btnOwner.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOwner.AutoSize = True
        Me.btnOwner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnOwner, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnOwner.Location = New System.Drawing.Point(322, 127)
        Me.btnOwner.Name = "btnOwner"
        Me.HelpProvider1.SetShowHelp(Me.btnOwner, True)
        Me.btnOwner.Size = New System.Drawing.Size(56, 25)
        Me.btnOwner.TabIndex = 26
        Me.btnOwner.Tag = "NoMacro"
        Me.btnOwner.Text = "Assist..."
        '
        'btnCreateUpdate
        '
        Me.btnCreateUpdate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCreateUpdate.AutoSize = True
        Me.btnCreateUpdate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnCreateUpdate, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnCreateUpdate.Location = New System.Drawing.Point(699, 127)
        Me.btnCreateUpdate.Name = "btnCreateUpdate"
        Me.HelpProvider1.SetShowHelp(Me.btnCreateUpdate, True)
        Me.btnCreateUpdate.Size = New System.Drawing.Size(56, 25)
        Me.btnCreateUpdate.TabIndex = 29
        Me.btnCreateUpdate.Tag = "NoMacro"
        Me.btnCreateUpdate.Text = "Assist..."
        '
        'btnTrackID
        '
        Me.btnTrackID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTrackID.AutoSize = True
        Me.btnTrackID.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnTrackID, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnTrackID.Location = New System.Drawing.Point(699, 96)
        Me.btnTrackID.Name = "btnTrackID"
        Me.HelpProvider1.SetShowHelp(Me.btnTrackID, True)
        Me.btnTrackID.Size = New System.Drawing.Size(56, 25)
        Me.btnTrackID.TabIndex = 23
        Me.btnTrackID.Tag = "NoMacro"
        Me.btnTrackID.Text = "Assist..."
        '
        'btnValidated
        '
        Me.btnValidated.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnValidated.AutoSize = True
        Me.btnValidated.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnValidated, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnValidated.Location = New System.Drawing.Point(322, 96)
        Me.btnValidated.Name = "btnValidated"
        Me.HelpProvider1.SetShowHelp(Me.btnValidated, True)
        Me.btnValidated.Size = New System.Drawing.Size(56, 25)
        Me.btnValidated.TabIndex = 20
        Me.btnValidated.Tag = "NoMacro"
        Me.btnValidated.Text = "Assist..."
        '
        'txtCreateUpdate
        '
        Me.txtCreateUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCreateUpdate.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtCreateUpdate, "Create/Update date-time (timestamp when record was added, created, or edited): th" &
        "is is a partial SQL string ""Where clause"" that describes the criterion for this " &
        "field.")
        Me.txtCreateUpdate.Location = New System.Drawing.Point(462, 128)
        Me.txtCreateUpdate.Name = "txtCreateUpdate"
        Me.HelpProvider1.SetShowHelp(Me.txtCreateUpdate, True)
        Me.txtCreateUpdate.Size = New System.Drawing.Size(231, 23)
        Me.txtCreateUpdate.TabIndex = 28
        Me.txtCreateUpdate.WordWrap = False
        '
        'txtTrackID
        '
        Me.txtTrackID.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTrackID.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtTrackID, resources.GetString("txtTrackID.HelpString"))
        Me.txtTrackID.Location = New System.Drawing.Point(462, 97)
        Me.txtTrackID.Name = "txtTrackID"
        Me.HelpProvider1.SetShowHelp(Me.txtTrackID, True)
        Me.txtTrackID.Size = New System.Drawing.Size(231, 23)
        Me.txtTrackID.TabIndex = 22
        Me.txtTrackID.WordWrap = False
        '
        'txtOwner
        '
        Me.txtOwner.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOwner.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtOwner, resources.GetString("txtOwner.HelpString"))
        Me.txtOwner.Location = New System.Drawing.Point(85, 128)
        Me.txtOwner.Name = "txtOwner"
        Me.HelpProvider1.SetShowHelp(Me.txtOwner, True)
        Me.txtOwner.Size = New System.Drawing.Size(231, 23)
        Me.txtOwner.TabIndex = 25
        Me.txtOwner.WordWrap = False
        '
        'txtValidated
        '
        Me.txtValidated.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtValidated.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtValidated, "Validated (logical or numeric 0/1 value associated with the record): this is a pa" &
        "rtial SQL string ""Where clause"" that describes the criterion for this field.")
        Me.txtValidated.Location = New System.Drawing.Point(85, 97)
        Me.txtValidated.Name = "txtValidated"
        Me.HelpProvider1.SetShowHelp(Me.txtValidated, True)
        Me.txtValidated.Size = New System.Drawing.Size(231, 23)
        Me.txtValidated.TabIndex = 19
        Me.txtValidated.WordWrap = False
        '
        'btnSCode
        '
        Me.btnSCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSCode.AutoSize = True
        Me.btnSCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSCode, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnSCode.Location = New System.Drawing.Point(699, 65)
        Me.btnSCode.Name = "btnSCode"
        Me.HelpProvider1.SetShowHelp(Me.btnSCode, True)
        Me.btnSCode.Size = New System.Drawing.Size(56, 25)
        Me.btnSCode.TabIndex = 17
        Me.btnSCode.Tag = "NoMacro"
        Me.btnSCode.Text = "Assist..."
        '
        'btnLCode
        '
        Me.btnLCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnLCode.AutoSize = True
        Me.btnLCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnLCode, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnLCode.Location = New System.Drawing.Point(322, 65)
        Me.btnLCode.Name = "btnLCode"
        Me.HelpProvider1.SetShowHelp(Me.btnLCode, True)
        Me.btnLCode.Size = New System.Drawing.Size(56, 25)
        Me.btnLCode.TabIndex = 14
        Me.btnLCode.Tag = "NoMacro"
        Me.btnLCode.Text = "Assist..."
        '
        'txtSCode
        '
        Me.txtSCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSCode.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtSCode, resources.GetString("txtSCode.HelpString"))
        Me.txtSCode.Location = New System.Drawing.Point(462, 66)
        Me.txtSCode.Name = "txtSCode"
        Me.HelpProvider1.SetShowHelp(Me.txtSCode, True)
        Me.txtSCode.Size = New System.Drawing.Size(231, 23)
        Me.txtSCode.TabIndex = 16
        Me.txtSCode.WordWrap = False
        '
        'txtLCode
        '
        Me.txtLCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLCode.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtLCode, resources.GetString("txtLCode.HelpString"))
        Me.txtLCode.Location = New System.Drawing.Point(85, 66)
        Me.txtLCode.Name = "txtLCode"
        Me.HelpProvider1.SetShowHelp(Me.txtLCode, True)
        Me.txtLCode.Size = New System.Drawing.Size(231, 23)
        Me.txtLCode.TabIndex = 13
        Me.txtLCode.WordWrap = False
        '
        'btnQCode
        '
        Me.btnQCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnQCode.AutoSize = True
        Me.btnQCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnQCode, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnQCode.Location = New System.Drawing.Point(699, 34)
        Me.btnQCode.Name = "btnQCode"
        Me.HelpProvider1.SetShowHelp(Me.btnQCode, True)
        Me.btnQCode.Size = New System.Drawing.Size(56, 25)
        Me.btnQCode.TabIndex = 11
        Me.btnQCode.Tag = "NoMacro"
        Me.btnQCode.Text = "Assist..."
        '
        'txtQCode
        '
        Me.txtQCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQCode.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtQCode, resources.GetString("txtQCode.HelpString"))
        Me.txtQCode.Location = New System.Drawing.Point(462, 35)
        Me.txtQCode.Name = "txtQCode"
        Me.HelpProvider1.SetShowHelp(Me.txtQCode, True)
        Me.txtQCode.Size = New System.Drawing.Size(231, 23)
        Me.txtQCode.TabIndex = 10
        Me.txtQCode.WordWrap = False
        '
        'btnRCode
        '
        Me.btnRCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRCode.AutoSize = True
        Me.btnRCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnRCode, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnRCode.Location = New System.Drawing.Point(322, 34)
        Me.btnRCode.Name = "btnRCode"
        Me.HelpProvider1.SetShowHelp(Me.btnRCode, True)
        Me.btnRCode.Size = New System.Drawing.Size(56, 25)
        Me.btnRCode.TabIndex = 8
        Me.btnRCode.Tag = "NoMacro"
        Me.btnRCode.Text = "Assist..."
        '
        'txtRCode
        '
        Me.txtRCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRCode.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtRCode, resources.GetString("txtRCode.HelpString"))
        Me.txtRCode.Location = New System.Drawing.Point(85, 35)
        Me.txtRCode.Name = "txtRCode"
        Me.HelpProvider1.SetShowHelp(Me.txtRCode, True)
        Me.txtRCode.Size = New System.Drawing.Size(231, 23)
        Me.txtRCode.TabIndex = 7
        Me.txtRCode.WordWrap = False
        '
        'btnDepthM
        '
        Me.btnDepthM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDepthM.AutoSize = True
        Me.btnDepthM.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnDepthM, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnDepthM.Location = New System.Drawing.Point(699, 3)
        Me.btnDepthM.Name = "btnDepthM"
        Me.HelpProvider1.SetShowHelp(Me.btnDepthM, True)
        Me.btnDepthM.Size = New System.Drawing.Size(56, 25)
        Me.btnDepthM.TabIndex = 5
        Me.btnDepthM.Tag = "NoMacro"
        Me.btnDepthM.Text = "Assist..."
        '
        'txtDepthM
        '
        Me.txtDepthM.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepthM.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtDepthM, resources.GetString("txtDepthM.HelpString"))
        Me.txtDepthM.Location = New System.Drawing.Point(462, 4)
        Me.txtDepthM.Name = "txtDepthM"
        Me.HelpProvider1.SetShowHelp(Me.txtDepthM, True)
        Me.txtDepthM.Size = New System.Drawing.Size(231, 23)
        Me.txtDepthM.TabIndex = 4
        Me.txtDepthM.WordWrap = False
        '
        'txtLEWPct
        '
        Me.txtLEWPct.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLEWPct.ContextMenuStrip = Me.ContextMenuStrip1
        Me.HelpProvider1.SetHelpString(Me.txtLEWPct, resources.GetString("txtLEWPct.HelpString"))
        Me.txtLEWPct.Location = New System.Drawing.Point(85, 4)
        Me.txtLEWPct.Name = "txtLEWPct"
        Me.HelpProvider1.SetShowHelp(Me.txtLEWPct, True)
        Me.txtLEWPct.Size = New System.Drawing.Size(231, 23)
        Me.txtLEWPct.TabIndex = 1
        Me.txtLEWPct.WordWrap = False
        '
        'btnLEWPct
        '
        Me.btnLEWPct.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnLEWPct.AutoSize = True
        Me.btnLEWPct.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnLEWPct, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnLEWPct.Location = New System.Drawing.Point(322, 3)
        Me.btnLEWPct.Name = "btnLEWPct"
        Me.HelpProvider1.SetShowHelp(Me.btnLEWPct, True)
        Me.btnLEWPct.Size = New System.Drawing.Size(56, 25)
        Me.btnLEWPct.TabIndex = 2
        Me.btnLEWPct.Tag = "NoMacro"
        Me.btnLEWPct.Text = "Assist..."
        '
        'btnAgency
        '
        Me.btnAgency.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAgency.AutoSize = True
        Me.btnAgency.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnAgency, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnAgency.Location = New System.Drawing.Point(322, 158)
        Me.btnAgency.Name = "btnAgency"
        Me.HelpProvider1.SetShowHelp(Me.btnAgency, True)
        Me.btnAgency.Size = New System.Drawing.Size(56, 25)
        Me.btnAgency.TabIndex = 32
        Me.btnAgency.Tag = "NoMacro"
        Me.btnAgency.Text = "Assist..."
        '
        'chkAutoClose
        '
        Me.chkAutoClose.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkAutoClose.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkAutoClose, "If checked, will execute query and automatically close this form. This will also r" &
        "eset the associated User Preference.")
        Me.chkAutoClose.Location = New System.Drawing.Point(246, 5)
        Me.chkAutoClose.Name = "chkAutoClose"
        Me.HelpProvider1.SetShowHelp(Me.chkAutoClose, True)
        Me.chkAutoClose.Size = New System.Drawing.Size(144, 19)
        Me.chkAutoClose.TabIndex = 3
        Me.chkAutoClose.Text = "&Auto Close on Execute"
        Me.chkAutoClose.UseVisualStyleBackColor = True
        '
        'btnTestType
        '
        Me.btnTestType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTestType.AutoSize = True
        Me.btnTestType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnTestType, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnTestType.Location = New System.Drawing.Point(322, 65)
        Me.btnTestType.Name = "btnTestType"
        Me.HelpProvider1.SetShowHelp(Me.btnTestType, True)
        Me.btnTestType.Size = New System.Drawing.Size(56, 25)
        Me.btnTestType.TabIndex = 14
        Me.btnTestType.Tag = "NoMacro"
        Me.btnTestType.Text = "Assist..."
        '
        'btnAttachType
        '
        Me.btnAttachType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAttachType.AutoSize = True
        Me.btnAttachType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnAttachType, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnAttachType.Location = New System.Drawing.Point(699, 65)
        Me.btnAttachType.Name = "btnAttachType"
        Me.HelpProvider1.SetShowHelp(Me.btnAttachType, True)
        Me.btnAttachType.Size = New System.Drawing.Size(56, 25)
        Me.btnAttachType.TabIndex = 17
        Me.btnAttachType.Tag = "NoMacro"
        Me.btnAttachType.Text = "Assist..."
        '
        'btnSampleType
        '
        Me.btnSampleType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSampleType.AutoSize = True
        Me.btnSampleType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSampleType, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnSampleType.Location = New System.Drawing.Point(322, 34)
        Me.btnSampleType.Name = "btnSampleType"
        Me.HelpProvider1.SetShowHelp(Me.btnSampleType, True)
        Me.btnSampleType.Size = New System.Drawing.Size(56, 25)
        Me.btnSampleType.TabIndex = 8
        Me.btnSampleType.Tag = "NoMacro"
        Me.btnSampleType.Text = "Assist..."
        '
        'btnSampleID
        '
        Me.btnSampleID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSampleID.AutoSize = True
        Me.btnSampleID.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSampleID, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnSampleID.Location = New System.Drawing.Point(699, 34)
        Me.btnSampleID.Name = "btnSampleID"
        Me.HelpProvider1.SetShowHelp(Me.btnSampleID, True)
        Me.btnSampleID.Size = New System.Drawing.Size(56, 25)
        Me.btnSampleID.TabIndex = 11
        Me.btnSampleID.Tag = "NoMacro"
        Me.btnSampleID.Text = "Assist..."
        '
        'btnComment
        '
        Me.btnComment.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnComment.AutoSize = True
        Me.btnComment.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnComment, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnComment.Location = New System.Drawing.Point(699, 3)
        Me.btnComment.Name = "btnComment"
        Me.HelpProvider1.SetShowHelp(Me.btnComment, True)
        Me.btnComment.Size = New System.Drawing.Size(56, 25)
        Me.btnComment.TabIndex = 5
        Me.btnComment.Tag = "NoMacro"
        Me.btnComment.Text = "Assist..."
        '
        'btnResult
        '
        Me.btnResult.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnResult.AutoSize = True
        Me.btnResult.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnResult, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnResult.Location = New System.Drawing.Point(700, 128)
        Me.btnResult.Name = "btnResult"
        Me.HelpProvider1.SetShowHelp(Me.btnResult, True)
        Me.btnResult.Size = New System.Drawing.Size(56, 25)
        Me.btnResult.TabIndex = 15
        Me.btnResult.Tag = "NoMacro"
        Me.btnResult.Text = "Assist..."
        '
        'btnCCode
        '
        Me.btnCCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCCode.AutoSize = True
        Me.btnCCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnCCode, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnCCode.Location = New System.Drawing.Point(700, 97)
        Me.btnCCode.Name = "btnCCode"
        Me.HelpProvider1.SetShowHelp(Me.btnCCode, True)
        Me.btnCCode.Size = New System.Drawing.Size(56, 25)
        Me.btnCCode.TabIndex = 12
        Me.btnCCode.Tag = "NoMacro"
        Me.btnCCode.Text = "Assist..."
        '
        'btnPCode
        '
        Me.btnPCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPCode.AutoSize = True
        Me.btnPCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnPCode, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnPCode.Location = New System.Drawing.Point(700, 66)
        Me.btnPCode.Name = "btnPCode"
        Me.HelpProvider1.SetShowHelp(Me.btnPCode, True)
        Me.btnPCode.Size = New System.Drawing.Size(56, 25)
        Me.btnPCode.TabIndex = 9
        Me.btnPCode.Tag = "NoMacro"
        Me.btnPCode.Text = "Assist..."
        '
        'btnDateTime
        '
        Me.btnDateTime.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDateTime.AutoSize = True
        Me.btnDateTime.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnDateTime, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnDateTime.Location = New System.Drawing.Point(700, 35)
        Me.btnDateTime.Name = "btnDateTime"
        Me.HelpProvider1.SetShowHelp(Me.btnDateTime, True)
        Me.btnDateTime.Size = New System.Drawing.Size(56, 25)
        Me.btnDateTime.TabIndex = 6
        Me.btnDateTime.Tag = "NoMacro"
        Me.btnDateTime.Text = "Assist..."
        '
        'btnStationID
        '
        Me.btnStationID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStationID.AutoSize = True
        Me.btnStationID.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnStationID, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnStationID.Location = New System.Drawing.Point(700, 3)
        Me.btnStationID.Name = "btnStationID"
        Me.HelpProvider1.SetShowHelp(Me.btnStationID, True)
        Me.btnStationID.Size = New System.Drawing.Size(56, 25)
        Me.btnStationID.TabIndex = 3
        Me.btnStationID.Tag = "NoMacro"
        Me.btnStationID.Text = "Assist..."
        '
        'txtTestType
        '
        Me.txtTestType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtTestType, resources.GetString("txtTestType.HelpString"))
        Me.txtTestType.Location = New System.Drawing.Point(86, 66)
        Me.txtTestType.Name = "txtTestType"
        Me.HelpProvider1.SetShowHelp(Me.txtTestType, True)
        Me.txtTestType.Size = New System.Drawing.Size(230, 23)
        Me.txtTestType.TabIndex = 13
        Me.txtTestType.WordWrap = False
        '
        'txtAttachType
        '
        Me.txtAttachType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtAttachType, resources.GetString("txtAttachType.HelpString"))
        Me.txtAttachType.Location = New System.Drawing.Point(463, 66)
        Me.txtAttachType.Name = "txtAttachType"
        Me.HelpProvider1.SetShowHelp(Me.txtAttachType, True)
        Me.txtAttachType.Size = New System.Drawing.Size(230, 23)
        Me.txtAttachType.TabIndex = 16
        Me.txtAttachType.WordWrap = False
        '
        'txtSampleType
        '
        Me.txtSampleType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtSampleType, resources.GetString("txtSampleType.HelpString"))
        Me.txtSampleType.Location = New System.Drawing.Point(86, 35)
        Me.txtSampleType.Name = "txtSampleType"
        Me.HelpProvider1.SetShowHelp(Me.txtSampleType, True)
        Me.txtSampleType.Size = New System.Drawing.Size(230, 23)
        Me.txtSampleType.TabIndex = 7
        Me.txtSampleType.WordWrap = False
        '
        'txtSampleID
        '
        Me.txtSampleID.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtSampleID, resources.GetString("txtSampleID.HelpString"))
        Me.txtSampleID.Location = New System.Drawing.Point(463, 35)
        Me.txtSampleID.Name = "txtSampleID"
        Me.HelpProvider1.SetShowHelp(Me.txtSampleID, True)
        Me.txtSampleID.Size = New System.Drawing.Size(230, 23)
        Me.txtSampleID.TabIndex = 10
        Me.txtSampleID.WordWrap = False
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtComment, resources.GetString("txtComment.HelpString"))
        Me.txtComment.Location = New System.Drawing.Point(463, 4)
        Me.txtComment.Name = "txtComment"
        Me.HelpProvider1.SetShowHelp(Me.txtComment, True)
        Me.txtComment.Size = New System.Drawing.Size(230, 23)
        Me.txtComment.TabIndex = 4
        Me.txtComment.WordWrap = False
        '
        'txtUnits
        '
        Me.txtUnits.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtUnits, resources.GetString("txtUnits.HelpString"))
        Me.txtUnits.Location = New System.Drawing.Point(86, 4)
        Me.txtUnits.Name = "txtUnits"
        Me.HelpProvider1.SetShowHelp(Me.txtUnits, True)
        Me.txtUnits.Size = New System.Drawing.Size(230, 23)
        Me.txtUnits.TabIndex = 1
        Me.txtUnits.WordWrap = False
        '
        'btnUnits
        '
        Me.btnUnits.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUnits.AutoSize = True
        Me.btnUnits.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnUnits, "Click this button to display the Query Assist form. Depending on the type of fiel" &
        "d you need assistance with, this form will help you select the set of values you" &
        " want.")
        Me.btnUnits.Location = New System.Drawing.Point(322, 3)
        Me.btnUnits.Name = "btnUnits"
        Me.HelpProvider1.SetShowHelp(Me.btnUnits, True)
        Me.btnUnits.Size = New System.Drawing.Size(56, 25)
        Me.btnUnits.TabIndex = 2
        Me.btnUnits.Tag = "NoMacro"
        Me.btnUnits.Text = "Assist..."
        '
        'txtAgency
        '
        Me.txtAgency.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtAgency, resources.GetString("txtAgency.HelpString"))
        Me.txtAgency.Location = New System.Drawing.Point(85, 159)
        Me.txtAgency.Name = "txtAgency"
        Me.HelpProvider1.SetShowHelp(Me.txtAgency, True)
        Me.txtAgency.Size = New System.Drawing.Size(231, 23)
        Me.txtAgency.TabIndex = 31
        Me.txtAgency.WordWrap = False
        '
        'txtRowLimit
        '
        Me.txtRowLimit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRowLimit.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.txtRowLimit, "If checked, only the first specified number of rows will be returned from the que" &
        "ry. This can be helpful when testing new queries on large tables.")
        Me.txtRowLimit.Location = New System.Drawing.Point(315, 3)
        Me.txtRowLimit.Name = "txtRowLimit"
        Me.HelpProvider1.SetShowHelp(Me.txtRowLimit, True)
        Me.txtRowLimit.Size = New System.Drawing.Size(80, 23)
        Me.txtRowLimit.TabIndex = 1
        '
        'chkRowLimit
        '
        Me.chkRowLimit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkRowLimit.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkRowLimit, "If checked, only the first specified number of rows will be returned from the que" &
        "ry. This can be helpful when testing new queries on large tables.")
        Me.chkRowLimit.Location = New System.Drawing.Point(3, 5)
        Me.chkRowLimit.Name = "chkRowLimit"
        Me.HelpProvider1.SetShowHelp(Me.chkRowLimit, True)
        Me.chkRowLimit.Size = New System.Drawing.Size(306, 19)
        Me.chkRowLimit.TabIndex = 0
        Me.chkRowLimit.Text = "&Limit query results to this maximum number of rows:"
        Me.chkRowLimit.UseVisualStyleBackColor = True
        '
        'chkMore
        '
        Me.chkMore.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkMore.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkMore, 2)
        Me.HelpProvider1.SetHelpString(Me.chkMore, "Check this to expand the form showing additional fields to query from.")
        Me.chkMore.Location = New System.Drawing.Point(669, 161)
        Me.chkMore.Name = "chkMore"
        Me.HelpProvider1.SetShowHelp(Me.chkMore, True)
        Me.chkMore.Size = New System.Drawing.Size(87, 19)
        Me.chkMore.TabIndex = 17
        Me.chkMore.Text = "&More Fields"
        Me.chkMore.UseVisualStyleBackColor = True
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
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(0, 0)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Size = New System.Drawing.Size(79, 29)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Tag = "NoMacro"
        Me.btnHelp.Text = "      &Help     "
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.tblRowLimit, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGIS, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboOption, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtResult, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCCode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDateTime, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStationID, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPCode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnStationID, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDateTime, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPCode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCCode, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnResult, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tblMore, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.chkMore, 2, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(759, 546)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'tblRowLimit
        '
        Me.tblRowLimit.AutoSize = True
        Me.tblRowLimit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblRowLimit.ColumnCount = 2
        Me.TableLayoutPanel1.SetColumnSpan(Me.tblRowLimit, 2)
        Me.tblRowLimit.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblRowLimit.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblRowLimit.Controls.Add(Me.chkRowLimit, 0, 0)
        Me.tblRowLimit.Controls.Add(Me.txtRowLimit, 1, 0)
        Me.tblRowLimit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblRowLimit.Location = New System.Drawing.Point(0, 156)
        Me.tblRowLimit.Margin = New System.Windows.Forms.Padding(0)
        Me.tblRowLimit.Name = "tblRowLimit"
        Me.tblRowLimit.RowCount = 1
        Me.tblRowLimit.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRowLimit.Size = New System.Drawing.Size(665, 29)
        Me.tblRowLimit.TabIndex = 16
        '
        'tblMore
        '
        Me.tblMore.AutoSize = True
        Me.tblMore.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblMore.ColumnCount = 6
        Me.TableLayoutPanel1.SetColumnSpan(Me.tblMore, 4)
        Me.tblMore.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMore.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMore.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMore.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMore.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMore.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMore.Controls.Add(Me.tblWRDB8, 0, 6)
        Me.tblMore.Controls.Add(Me.Label8, 0, 0)
        Me.tblMore.Controls.Add(Me.btnLEWPct, 2, 0)
        Me.tblMore.Controls.Add(Me.Label9, 3, 0)
        Me.tblMore.Controls.Add(Me.txtLEWPct, 1, 0)
        Me.tblMore.Controls.Add(Me.txtDepthM, 4, 0)
        Me.tblMore.Controls.Add(Me.btnDepthM, 5, 0)
        Me.tblMore.Controls.Add(Me.Label11, 3, 2)
        Me.tblMore.Controls.Add(Me.txtRCode, 1, 1)
        Me.tblMore.Controls.Add(Me.Label12, 3, 1)
        Me.tblMore.Controls.Add(Me.Label10, 0, 2)
        Me.tblMore.Controls.Add(Me.Label4, 0, 1)
        Me.tblMore.Controls.Add(Me.btnRCode, 2, 1)
        Me.tblMore.Controls.Add(Me.txtQCode, 4, 1)
        Me.tblMore.Controls.Add(Me.btnQCode, 5, 1)
        Me.tblMore.Controls.Add(Me.txtLCode, 1, 2)
        Me.tblMore.Controls.Add(Me.txtSCode, 4, 2)
        Me.tblMore.Controls.Add(Me.btnLCode, 2, 2)
        Me.tblMore.Controls.Add(Me.btnSCode, 5, 2)
        Me.tblMore.Controls.Add(Me.Label13, 0, 3)
        Me.tblMore.Controls.Add(Me.Label14, 3, 3)
        Me.tblMore.Controls.Add(Me.Label15, 0, 4)
        Me.tblMore.Controls.Add(Me.Label16, 3, 4)
        Me.tblMore.Controls.Add(Me.txtValidated, 1, 3)
        Me.tblMore.Controls.Add(Me.txtOwner, 1, 4)
        Me.tblMore.Controls.Add(Me.txtTrackID, 4, 3)
        Me.tblMore.Controls.Add(Me.txtCreateUpdate, 4, 4)
        Me.tblMore.Controls.Add(Me.btnValidated, 2, 3)
        Me.tblMore.Controls.Add(Me.btnTrackID, 5, 3)
        Me.tblMore.Controls.Add(Me.btnCreateUpdate, 5, 4)
        Me.tblMore.Controls.Add(Me.btnOwner, 2, 4)
        Me.tblMore.Controls.Add(Me.Label5, 0, 5)
        Me.tblMore.Controls.Add(Me.txtAgency, 1, 5)
        Me.tblMore.Controls.Add(Me.btnAgency, 2, 5)
        Me.tblMore.Controls.Add(Me.lblPQual, 3, 5)
        Me.tblMore.Controls.Add(Me.txtPQual, 4, 5)
        Me.tblMore.Controls.Add(Me.btnPQual, 5, 5)
        Me.tblMore.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblMore.Location = New System.Drawing.Point(0, 185)
        Me.tblMore.Margin = New System.Windows.Forms.Padding(0)
        Me.tblMore.Name = "tblMore"
        Me.tblMore.RowCount = 7
        Me.tblMore.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMore.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMore.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMore.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMore.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMore.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMore.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMore.Size = New System.Drawing.Size(759, 279)
        Me.tblMore.TabIndex = 18
        Me.tblMore.Visible = False
        '
        'tblWRDB8
        '
        Me.tblWRDB8.AutoSize = True
        Me.tblWRDB8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblWRDB8.ColumnCount = 6
        Me.tblMore.SetColumnSpan(Me.tblWRDB8, 6)
        Me.tblWRDB8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblWRDB8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblWRDB8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblWRDB8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblWRDB8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblWRDB8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblWRDB8.Controls.Add(Me.Label20, 0, 2)
        Me.tblWRDB8.Controls.Add(Me.txtTestType, 1, 2)
        Me.tblWRDB8.Controls.Add(Me.btnTestType, 2, 2)
        Me.tblWRDB8.Controls.Add(Me.btnAttachType, 5, 2)
        Me.tblWRDB8.Controls.Add(Me.txtAttachType, 4, 2)
        Me.tblWRDB8.Controls.Add(Me.Label22, 3, 2)
        Me.tblWRDB8.Controls.Add(Me.Label19, 0, 1)
        Me.tblWRDB8.Controls.Add(Me.txtSampleType, 1, 1)
        Me.tblWRDB8.Controls.Add(Me.btnSampleType, 2, 1)
        Me.tblWRDB8.Controls.Add(Me.Label18, 3, 1)
        Me.tblWRDB8.Controls.Add(Me.txtSampleID, 4, 1)
        Me.tblWRDB8.Controls.Add(Me.btnSampleID, 5, 1)
        Me.tblWRDB8.Controls.Add(Me.Label21, 3, 0)
        Me.tblWRDB8.Controls.Add(Me.txtComment, 4, 0)
        Me.tblWRDB8.Controls.Add(Me.btnComment, 5, 0)
        Me.tblWRDB8.Controls.Add(Me.Label17, 0, 0)
        Me.tblWRDB8.Controls.Add(Me.txtUnits, 1, 0)
        Me.tblWRDB8.Controls.Add(Me.btnUnits, 2, 0)
        Me.tblWRDB8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblWRDB8.Location = New System.Drawing.Point(0, 186)
        Me.tblWRDB8.Margin = New System.Windows.Forms.Padding(0)
        Me.tblWRDB8.Name = "tblWRDB8"
        Me.tblWRDB8.RowCount = 3
        Me.tblWRDB8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblWRDB8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblWRDB8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblWRDB8.Size = New System.Drawing.Size(759, 93)
        Me.tblWRDB8.TabIndex = 36
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(3, 70)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(59, 15)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Test Typ&e:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(384, 70)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(73, 15)
        Me.Label22.TabIndex = 15
        Me.Label22.Text = "&Attach Type:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 39)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 15)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Sample T&ype:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(384, 39)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 15)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "Sample &ID:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(384, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 15)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Co&mment:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 15)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "&Units:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "&LEW:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(384, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 15)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "D&epth:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(384, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 15)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "&SCode:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(384, 39)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 15)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "&QCode:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 15)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "&LCode:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "&RCode:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 101)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 15)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "&Validated:      "
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(384, 101)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 15)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "&Track ID:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 132)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 15)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "&Owner:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(384, 132)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 15)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "&Created:       "
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 15)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "&Agency:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPQual
        '
        Me.lblPQual.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPQual.AutoSize = True
        Me.lblPQual.Location = New System.Drawing.Point(384, 163)
        Me.lblPQual.Name = "lblPQual"
        Me.lblPQual.Size = New System.Drawing.Size(42, 15)
        Me.lblPQual.TabIndex = 33
        Me.lblPQual.Text = "&PQual:"
        Me.lblPQual.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPQual
        '
        Me.txtPQual.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPQual.Location = New System.Drawing.Point(462, 159)
        Me.txtPQual.Name = "txtPQual"
        Me.txtPQual.Size = New System.Drawing.Size(231, 23)
        Me.txtPQual.TabIndex = 34
        Me.txtPQual.WordWrap = False
        '
        'btnPQual
        '
        Me.btnPQual.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPQual.AutoSize = True
        Me.btnPQual.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnPQual.Location = New System.Drawing.Point(699, 158)
        Me.btnPQual.Name = "btnPQual"
        Me.btnPQual.Size = New System.Drawing.Size(56, 25)
        Me.btnPQual.TabIndex = 35
        Me.btnPQual.Tag = "NoMacro"
        Me.btnPQual.Text = "Assist..."
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 7
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 4)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClose, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnShowSQL, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnExecute, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectAll, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkAutoClose, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 508)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(753, 29)
        Me.TableLayoutPanel2.TabIndex = 20
        '
        'frmQuery
        '
        Me.AcceptButton = Me.btnExecute
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(775, 562)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQuery"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advanced Query"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tblRowLimit.ResumeLayout(False)
        Me.tblRowLimit.PerformLayout()
        Me.tblMore.ResumeLayout(False)
        Me.tblMore.PerformLayout()
        Me.tblWRDB8.ResumeLayout(False)
        Me.tblWRDB8.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
