Partial Class frmPreviewData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmPreviewData))
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.ImageList1 = New ImageList(Me.components)
        Me.dgvData = New DataGridView()
        Me.btnCancel = New Button()
        Me.btnContinue = New Button()
        Me.TableLayoutPanel5 = New TableLayoutPanel()
        Me.btnSave = New Button()
        Me.btnLoad = New Button()
        Me.btnLoadLast = New Button()
        Me.lblDefaults = New Label()
        Me.dgvHeader = New DataGridView()
        Me.tblDefaults = New TableLayoutPanel()
        Me.Label1 = New Label()
        Me.Label2 = New Label()
        Me.Label3 = New Label()
        Me.Label4 = New Label()
        Me.Label5 = New Label()
        Me.Label9 = New Label()
        Me.Label10 = New Label()
        Me.Label11 = New Label()
        Me.Label12 = New Label()
        Me.Label13 = New Label()
        Me.Label14 = New Label()
        Me.txtDescription = New TextBox()
        Me.txtMonth = New TextBox()
        Me.txtDay = New TextBox()
        Me.txtYear = New TextBox()
        Me.txtTime = New TextBox()
        Me.txtLEW = New TextBox()
        Me.txtDepth = New TextBox()
        Me.cboStationID = New ComboBox()
        Me.cboPCode = New ComboBox()
        Me.cboCCode = New ComboBox()
        Me.cboLCode = New ComboBox()
        Me.Label6 = New Label()
        Me.cboSCode = New ComboBox()
        Me.Label7 = New Label()
        Me.cboQCode = New ComboBox()
        Me.Label8 = New Label()
        Me.cboAgency = New ComboBox()
        Me.Label15 = New Label()
        Me.Label16 = New Label()
        Me.txtMult = New TextBox()
        Me.Label17 = New Label()
        Me.cboStaGrp = New ComboBox()
        Me.cboPCodeGrp = New ComboBox()
        Me.TableLayoutPanel6 = New TableLayoutPanel()
        Me.lblHeader = New Label()
        Me.chkHideIgnore = New CheckBox()
        Me.txtRowIncr = New TextBox()
        Me.chkDST = New CheckBox()
        Me.cboIncrement = New ComboBox()
        Me.lblRowIncr = New Label()
        Me.chkUseHeadings = New CheckBox()
        Me.txtDelimOther = New TextBox()
        Me.chkDelimOther = New CheckBox()
        Me.chkDelimSpaces = New CheckBox()
        Me.chkDelimTab = New CheckBox()
        Me.cboImportIndex = New ComboBox()
        Me.lblImportIndex = New Label()
        Me.HelpProvider1 = New HelpProvider()
        Me.btnJournal = New Button()
        Me.btnHelp = New Button()
        Me.btnOptions = New Button()
        Me.btnView = New Button()
        Me.chkBackup = New CheckBox()
        Me.lnkException = New LinkLabel()
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.TableLayoutPanel2 = New TableLayoutPanel()
        Me.Label18 = New Label()
        Me.Label19 = New Label()
        Me.chkDelimComma = New CheckBox()
        Me.TableLayoutPanel3 = New TableLayoutPanel()
        Me.Label20 = New Label()
        Me.lblData = New Label()
        CType(Me.dgvData, ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.dgvHeader, ComponentModel.ISupportInitialize).BeginInit()
        Me.tblDefaults.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), ImageListStreamer)
        Me.ImageList1.TransparentColor = Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Help.png")
        Me.ImageList1.Images.SetKeyName(1, "openHS.png")
        Me.ImageList1.Images.SetKeyName(2, "saveHS.png")
        Me.ImageList1.Images.SetKeyName(3, "PropertiesHS.png")
        Me.ImageList1.Images.SetKeyName(4, "PushpinHS.png")
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) _
            Or AnchorStyles.Left) _
            Or AnchorStyles.Right, AnchorStyles)
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = SystemColors.Control
        DataGridViewCellStyle1.Font = New Font("Segoe UI", 9.0!)
        DataGridViewCellStyle1.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.True
        Me.dgvData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvData.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = SystemColors.Window
        DataGridViewCellStyle4.Font = New Font("Segoe UI", 9.0!)
        DataGridViewCellStyle4.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = DataGridViewTriState.False
        Me.dgvData.DefaultCellStyle = DataGridViewCellStyle4
        Me.HelpProvider1.SetHelpString(Me.dgvData, resources.GetString("dgvData.HelpString"))
        Me.dgvData.Location = New Point(3, 515)
        Me.dgvData.Name = "dgvData"
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = SystemColors.Control
        DataGridViewCellStyle7.Font = New Font("Segoe UI", 9.0!)
        DataGridViewCellStyle7.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = DataGridViewTriState.True
        Me.dgvData.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.HelpProvider1.SetShowHelp(Me.dgvData, True)
        Me.dgvData.Size = New Size(727, 37)
        Me.dgvData.TabIndex = 6
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = AnchorStyles.Left
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnCancel.BackColor = SystemColors.Control
        Me.btnCancel.DialogResult = DialogResult.Cancel
        Me.btnCancel.Font = New Font("Segoe UI", 9.0!)
        Me.btnCancel.ForeColor = SystemColors.ControlText
        Me.btnCancel.Location = New Point(671, 36)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = RightToLeft.No
        Me.btnCancel.Size = New Size(53, 25)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = AnchorStyles.Left
        Me.btnContinue.AutoSize = True
        Me.btnContinue.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnContinue.BackColor = SystemColors.Control
        Me.btnContinue.DialogResult = DialogResult.OK
        Me.btnContinue.Font = New Font("Segoe UI", 9.0!)
        Me.btnContinue.ForeColor = SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnContinue, resources.GetString("btnContinue.HelpString"))
        Me.btnContinue.Location = New Point(599, 36)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnContinue, True)
        Me.btnContinue.Size = New Size(66, 25)
        Me.btnContinue.TabIndex = 8
        Me.btnContinue.TabStop = False
        Me.btnContinue.Text = "Continue"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) _
            Or AnchorStyles.Left) _
            Or AnchorStyles.Right, AnchorStyles)
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.tblDefaults.SetColumnSpan(Me.TableLayoutPanel5, 6)
        Me.TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.btnSave, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnLoad, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnLoadLast, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblDefaults, 0, 0)
        Me.TableLayoutPanel5.Location = New Point(10, 10)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel5.Size = New Size(713, 31)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Anchor = AnchorStyles.None
        Me.btnSave.AutoSize = True
        Me.btnSave.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnSave.BackColor = SystemColors.Control
        Me.btnSave.Font = New Font("Segoe UI", 9.0!)
        Me.btnSave.ForeColor = SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnSave, "After specifying all the header information, click this to save all header inform" &
        "ation to a header (.HDR) file that can be reused")
        Me.btnSave.ImageAlign = ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 2
        Me.btnSave.ImageList = Me.ImageList1
        Me.btnSave.Location = New Point(642, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New Size(68, 25)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "      &Save..."
        Me.btnSave.TextAlign = ContentAlignment.MiddleLeft
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = AnchorStyles.None
        Me.btnLoad.AutoSize = True
        Me.btnLoad.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnLoad.BackColor = SystemColors.Control
        Me.btnLoad.Font = New Font("Segoe UI", 9.0!)
        Me.btnLoad.ForeColor = SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnLoad, "Click this to load header information from a previously-saved header (.HDR) file")
        Me.btnLoad.ImageAlign = ContentAlignment.MiddleLeft
        Me.btnLoad.ImageIndex = 1
        Me.btnLoad.ImageList = Me.ImageList1
        Me.btnLoad.Location = New Point(566, 3)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnLoad, True)
        Me.btnLoad.Size = New Size(70, 25)
        Me.btnLoad.TabIndex = 1
        Me.btnLoad.Text = "      &Load..."
        Me.btnLoad.TextAlign = ContentAlignment.MiddleLeft
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnLoadLast
        '
        Me.btnLoadLast.Anchor = AnchorStyles.None
        Me.btnLoadLast.AutoSize = True
        Me.btnLoadLast.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnLoadLast.BackColor = SystemColors.Control
        Me.btnLoadLast.Font = New Font("Segoe UI", 9.0!)
        Me.btnLoadLast.ForeColor = SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnLoadLast, "Click this to load the header information in effect the last time this form was u" &
        "sed.")
        Me.btnLoadLast.ImageAlign = ContentAlignment.MiddleLeft
        Me.btnLoadLast.ImageIndex = 4
        Me.btnLoadLast.ImageList = Me.ImageList1
        Me.btnLoadLast.Location = New Point(475, 3)
        Me.btnLoadLast.Name = "btnLoadLast"
        Me.btnLoadLast.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnLoadLast, True)
        Me.btnLoadLast.Size = New Size(85, 25)
        Me.btnLoadLast.TabIndex = 0
        Me.btnLoadLast.Text = "      Load Last"
        Me.btnLoadLast.TextAlign = ContentAlignment.MiddleLeft
        Me.btnLoadLast.UseVisualStyleBackColor = True
        '
        'lblDefaults
        '
        Me.lblDefaults.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        Me.lblDefaults.AutoSize = True
        Me.lblDefaults.BackColor = SystemColors.Control
        Me.lblDefaults.Font = New Font("Segoe UI", 9.0!, CType((FontStyle.Bold Or FontStyle.Underline), FontStyle))
        Me.lblDefaults.ForeColor = SystemColors.ControlText
        Me.lblDefaults.Location = New Point(3, 4)
        Me.lblDefaults.Name = "lblDefaults"
        Me.lblDefaults.Padding = New Padding(6)
        Me.lblDefaults.RightToLeft = RightToLeft.No
        Me.lblDefaults.Size = New Size(153, 27)
        Me.lblDefaults.TabIndex = 3
        Me.lblDefaults.Text = "Title and De&fault Values:"
        '
        'dgvHeader
        '
        Me.dgvHeader.AllowUserToAddRows = False
        Me.dgvHeader.AllowUserToDeleteRows = False
        Me.dgvHeader.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) _
            Or AnchorStyles.Left) _
            Or AnchorStyles.Right, AnchorStyles)
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = SystemColors.Control
        DataGridViewCellStyle5.Font = New Font("Segoe UI", 9.0!)
        DataGridViewCellStyle5.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = DataGridViewTriState.True
        Me.dgvHeader.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvHeader.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = SystemColors.Window
        DataGridViewCellStyle8.Font = New Font("Segoe UI", 9.0!)
        DataGridViewCellStyle8.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = DataGridViewTriState.False
        Me.dgvHeader.DefaultCellStyle = DataGridViewCellStyle8
        Me.HelpProvider1.SetHelpString(Me.dgvHeader, resources.GetString("dgvHeader.HelpString"))
        Me.dgvHeader.Location = New Point(3, 361)
        Me.dgvHeader.Name = "dgvHeader"
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = SystemColors.Control
        DataGridViewCellStyle6.Font = New Font("Segoe UI", 9.0!)
        DataGridViewCellStyle6.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = DataGridViewTriState.True
        Me.dgvHeader.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.HelpProvider1.SetShowHelp(Me.dgvHeader, True)
        Me.dgvHeader.Size = New Size(727, 121)
        Me.dgvHeader.TabIndex = 4
        '
        'tblDefaults
        '
        Me.tblDefaults.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.tblDefaults.AutoSize = True
        Me.tblDefaults.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.tblDefaults.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        Me.tblDefaults.ColumnCount = 6
        Me.tblDefaults.ColumnStyles.Add(New ColumnStyle())
        Me.tblDefaults.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 60.0!))
        Me.tblDefaults.ColumnStyles.Add(New ColumnStyle())
        Me.tblDefaults.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20.0!))
        Me.tblDefaults.ColumnStyles.Add(New ColumnStyle())
        Me.tblDefaults.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20.0!))
        Me.tblDefaults.Controls.Add(Me.Label1, 0, 1)
        Me.tblDefaults.Controls.Add(Me.Label2, 0, 2)
        Me.tblDefaults.Controls.Add(Me.Label3, 0, 3)
        Me.tblDefaults.Controls.Add(Me.Label4, 0, 4)
        Me.tblDefaults.Controls.Add(Me.Label5, 0, 5)
        Me.tblDefaults.Controls.Add(Me.Label9, 2, 1)
        Me.tblDefaults.Controls.Add(Me.Label10, 2, 2)
        Me.tblDefaults.Controls.Add(Me.Label11, 2, 3)
        Me.tblDefaults.Controls.Add(Me.Label12, 2, 4)
        Me.tblDefaults.Controls.Add(Me.Label13, 2, 5)
        Me.tblDefaults.Controls.Add(Me.Label14, 2, 6)
        Me.tblDefaults.Controls.Add(Me.txtDescription, 1, 1)
        Me.tblDefaults.Controls.Add(Me.txtMonth, 3, 1)
        Me.tblDefaults.Controls.Add(Me.txtDay, 3, 2)
        Me.tblDefaults.Controls.Add(Me.txtYear, 3, 3)
        Me.tblDefaults.Controls.Add(Me.txtTime, 3, 4)
        Me.tblDefaults.Controls.Add(Me.txtLEW, 3, 5)
        Me.tblDefaults.Controls.Add(Me.txtDepth, 3, 6)
        Me.tblDefaults.Controls.Add(Me.cboStationID, 1, 2)
        Me.tblDefaults.Controls.Add(Me.cboPCode, 1, 3)
        Me.tblDefaults.Controls.Add(Me.cboCCode, 1, 4)
        Me.tblDefaults.Controls.Add(Me.cboLCode, 1, 5)
        Me.tblDefaults.Controls.Add(Me.Label6, 0, 6)
        Me.tblDefaults.Controls.Add(Me.cboSCode, 1, 6)
        Me.tblDefaults.Controls.Add(Me.Label7, 4, 1)
        Me.tblDefaults.Controls.Add(Me.cboQCode, 5, 1)
        Me.tblDefaults.Controls.Add(Me.Label8, 4, 2)
        Me.tblDefaults.Controls.Add(Me.cboAgency, 5, 2)
        Me.tblDefaults.Controls.Add(Me.Label15, 4, 3)
        Me.tblDefaults.Controls.Add(Me.Label16, 4, 4)
        Me.tblDefaults.Controls.Add(Me.txtMult, 5, 5)
        Me.tblDefaults.Controls.Add(Me.Label17, 4, 5)
        Me.tblDefaults.Controls.Add(Me.cboStaGrp, 5, 3)
        Me.tblDefaults.Controls.Add(Me.cboPCodeGrp, 5, 4)
        Me.tblDefaults.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.HelpProvider1.SetHelpString(Me.tblDefaults, resources.GetString("tblDefaults.HelpString"))
        Me.tblDefaults.Location = New Point(0, 114)
        Me.tblDefaults.Margin = New Padding(0)
        Me.tblDefaults.Name = "tblDefaults"
        Me.tblDefaults.Padding = New Padding(6)
        Me.tblDefaults.RowCount = 7
        Me.tblDefaults.RowStyles.Add(New RowStyle())
        Me.tblDefaults.RowStyles.Add(New RowStyle())
        Me.tblDefaults.RowStyles.Add(New RowStyle())
        Me.tblDefaults.RowStyles.Add(New RowStyle())
        Me.tblDefaults.RowStyles.Add(New RowStyle())
        Me.tblDefaults.RowStyles.Add(New RowStyle())
        Me.tblDefaults.RowStyles.Add(New RowStyle())
        Me.HelpProvider1.SetShowHelp(Me.tblDefaults, True)
        Me.tblDefaults.Size = New Size(733, 207)
        Me.tblDefaults.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(10, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(70, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Description:"
        '
        'Label2
        '
        Me.Label2.Anchor = AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(10, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Size(61, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Station ID:"
        '
        'Label3
        '
        Me.Label3.Anchor = AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(10, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New Size(45, 15)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "PCode:"
        '
        'Label4
        '
        Me.Label4.Anchor = AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(10, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New Size(46, 15)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "CCode:"
        '
        'Label5
        '
        Me.Label5.Anchor = AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New Point(10, 154)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New Size(44, 15)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "LCode:"
        '
        'Label9
        '
        Me.Label9.Anchor = AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New Point(394, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New Size(46, 15)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Month:"
        '
        'Label10
        '
        Me.Label10.Anchor = AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New Point(394, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New Size(30, 15)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Day:"
        '
        'Label11
        '
        Me.Label11.Anchor = AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New Point(394, 102)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New Size(32, 15)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Year:"
        '
        'Label12
        '
        Me.Label12.Anchor = AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New Point(394, 128)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New Size(37, 15)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Time:"
        '
        'Label13
        '
        Me.Label13.Anchor = AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Location = New Point(394, 154)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New Size(33, 15)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "LEW:"
        '
        'Label14
        '
        Me.Label14.Anchor = AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New Point(394, 180)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New Size(42, 15)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Depth:"
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.txtDescription.Font = New Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.txtDescription, "Enter a brief description of this import operation (optional); it is stored in the" &
        " Tracking table if you choose to log import operations.")
        Me.txtDescription.Location = New Point(85, 46)
        Me.txtDescription.Margin = New Padding(1)
        Me.txtDescription.Name = "txtDescription"
        Me.HelpProvider1.SetShowHelp(Me.txtDescription, True)
        Me.txtDescription.Size = New Size(304, 23)
        Me.txtDescription.TabIndex = 2
        '
        'txtMonth
        '
        Me.txtMonth.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtMonth, resources.GetString("txtMonth.HelpString"))
        Me.txtMonth.Location = New Point(445, 46)
        Me.txtMonth.Margin = New Padding(1)
        Me.txtMonth.Name = "txtMonth"
        Me.HelpProvider1.SetShowHelp(Me.txtMonth, True)
        Me.txtMonth.Size = New Size(100, 23)
        Me.txtMonth.TabIndex = 4
        '
        'txtDay
        '
        Me.txtDay.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtDay, resources.GetString("txtDay.HelpString"))
        Me.txtDay.Location = New Point(445, 72)
        Me.txtDay.Margin = New Padding(1)
        Me.txtDay.Name = "txtDay"
        Me.HelpProvider1.SetShowHelp(Me.txtDay, True)
        Me.txtDay.Size = New Size(100, 23)
        Me.txtDay.TabIndex = 10
        '
        'txtYear
        '
        Me.txtYear.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtYear, resources.GetString("txtYear.HelpString"))
        Me.txtYear.Location = New Point(445, 98)
        Me.txtYear.Margin = New Padding(1)
        Me.txtYear.Name = "txtYear"
        Me.HelpProvider1.SetShowHelp(Me.txtYear, True)
        Me.txtYear.Size = New Size(100, 23)
        Me.txtYear.TabIndex = 16
        '
        'txtTime
        '
        Me.txtTime.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtTime, resources.GetString("txtTime.HelpString"))
        Me.txtTime.Location = New Point(445, 124)
        Me.txtTime.Margin = New Padding(1)
        Me.txtTime.Name = "txtTime"
        Me.HelpProvider1.SetShowHelp(Me.txtTime, True)
        Me.txtTime.Size = New Size(100, 23)
        Me.txtTime.TabIndex = 22
        '
        'txtLEW
        '
        Me.txtLEW.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtLEW, "If no column is mapped to this field, the value you enter here will be assigned t" &
        "o all imported records.")
        Me.txtLEW.Location = New Point(445, 150)
        Me.txtLEW.Margin = New Padding(1)
        Me.txtLEW.Name = "txtLEW"
        Me.HelpProvider1.SetShowHelp(Me.txtLEW, True)
        Me.txtLEW.Size = New Size(100, 23)
        Me.txtLEW.TabIndex = 28
        '
        'txtDepth
        '
        Me.txtDepth.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtDepth, "If no column is mapped to this field, the value you enter here will be assigned t" &
        "o all imported records.")
        Me.txtDepth.Location = New Point(445, 176)
        Me.txtDepth.Margin = New Padding(1)
        Me.txtDepth.Name = "txtDepth"
        Me.HelpProvider1.SetShowHelp(Me.txtDepth, True)
        Me.txtDepth.Size = New Size(100, 23)
        Me.txtDepth.TabIndex = 34
        '
        'cboStationID
        '
        Me.cboStationID.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.cboStationID.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboStationID.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboStationID, "If not column is mapped to this field, the value you select here will be assigned t" &
        "o all records that are imported. Leave blank if you want no default value assigne" &
        "d to this field.")
        Me.cboStationID.Location = New Point(85, 72)
        Me.cboStationID.Margin = New Padding(1)
        Me.cboStationID.Name = "cboStationID"
        Me.HelpProvider1.SetShowHelp(Me.cboStationID, True)
        Me.cboStationID.Size = New Size(304, 23)
        Me.cboStationID.TabIndex = 8
        '
        'cboPCode
        '
        Me.cboPCode.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.cboPCode.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboPCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCode, "If not column is mapped to this field, the value you select here will be assigned t" &
        "o all records that are imported. Leave blank if you want no default value assigne" &
        "d to this field.")
        Me.cboPCode.Location = New Point(85, 98)
        Me.cboPCode.Margin = New Padding(1)
        Me.cboPCode.Name = "cboPCode"
        Me.HelpProvider1.SetShowHelp(Me.cboPCode, True)
        Me.cboPCode.Size = New Size(304, 23)
        Me.cboPCode.TabIndex = 14
        '
        'cboCCode
        '
        Me.cboCCode.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.cboCCode.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboCCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCode, "If not column is mapped to this field, the value you select here will be assigned t" &
        "o all records that are imported. Leave blank if you want no default value assigne" &
        "d to this field.")
        Me.cboCCode.Location = New Point(85, 124)
        Me.cboCCode.Margin = New Padding(1)
        Me.cboCCode.Name = "cboCCode"
        Me.HelpProvider1.SetShowHelp(Me.cboCCode, True)
        Me.cboCCode.Size = New Size(304, 23)
        Me.cboCCode.TabIndex = 20
        '
        'cboLCode
        '
        Me.cboLCode.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.cboLCode.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboLCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboLCode, "If not column is mapped to this field, the value you select here will be assigned t" &
        "o all records that are imported. Leave blank if you want no default value assigne" &
        "d to this field.")
        Me.cboLCode.Location = New Point(85, 150)
        Me.cboLCode.Margin = New Padding(1)
        Me.cboLCode.Name = "cboLCode"
        Me.HelpProvider1.SetShowHelp(Me.cboLCode, True)
        Me.cboLCode.Size = New Size(304, 23)
        Me.cboLCode.TabIndex = 26
        '
        'Label6
        '
        Me.Label6.Anchor = AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New Point(10, 180)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New Size(44, 15)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "SCode:"
        '
        'cboSCode
        '
        Me.cboSCode.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.cboSCode.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboSCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboSCode, "If not column is mapped to this field, the value you select here will be assigned t" &
        "o all records that are imported. Leave blank if you want no default value assigne" &
        "d to this field.")
        Me.cboSCode.Location = New Point(85, 176)
        Me.cboSCode.Margin = New Padding(1)
        Me.cboSCode.Name = "cboSCode"
        Me.HelpProvider1.SetShowHelp(Me.cboSCode, True)
        Me.cboSCode.Size = New Size(304, 23)
        Me.cboSCode.TabIndex = 32
        '
        'Label7
        '
        Me.Label7.Anchor = AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New Point(550, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New Size(47, 15)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "QCode:"
        '
        'cboQCode
        '
        Me.cboQCode.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.cboQCode.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboQCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboQCode, "If not column is mapped to this field, the value you select here will be assigned t" &
        "o all records that are imported. Leave blank if you want no default value assigne" &
        "d to this field.")
        Me.cboQCode.Location = New Point(624, 46)
        Me.cboQCode.Margin = New Padding(1)
        Me.cboQCode.Name = "cboQCode"
        Me.HelpProvider1.SetShowHelp(Me.cboQCode, True)
        Me.cboQCode.Size = New Size(101, 23)
        Me.cboQCode.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.Anchor = AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New Point(550, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New Size(50, 15)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Agency:"
        '
        'cboAgency
        '
        Me.cboAgency.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.cboAgency.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboAgency.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboAgency, "If not column is mapped to this field, the value you select here will be assigned t" &
        "o all records that are imported. Leave blank if you want no default value assigne" &
        "d to this field.")
        Me.cboAgency.Location = New Point(624, 72)
        Me.cboAgency.Margin = New Padding(1)
        Me.cboAgency.Name = "cboAgency"
        Me.HelpProvider1.SetShowHelp(Me.cboAgency, True)
        Me.cboAgency.Size = New Size(101, 23)
        Me.cboAgency.TabIndex = 12
        '
        'Label15
        '
        Me.Label15.Anchor = AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Location = New Point(550, 102)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New Size(69, 15)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Station Grp:"
        '
        'Label16
        '
        Me.Label16.Anchor = AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Location = New Point(550, 128)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New Size(67, 15)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "PCode Grp:"
        '
        'txtMult
        '
        Me.txtMult.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtMult, "This multiplier will be applied to all imported records. If a column multiplier is" &
        " also used, the net multiplier will be the product of both.")
        Me.txtMult.Location = New Point(624, 150)
        Me.txtMult.Margin = New Padding(1)
        Me.txtMult.Name = "txtMult"
        Me.HelpProvider1.SetShowHelp(Me.txtMult, True)
        Me.txtMult.Size = New Size(101, 23)
        Me.txtMult.TabIndex = 30
        '
        'Label17
        '
        Me.Label17.Anchor = AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Location = New Point(550, 154)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New Size(61, 15)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Multiplier:"
        '
        'cboStaGrp
        '
        Me.cboStaGrp.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.cboStaGrp.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboStaGrp.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboStaGrp, "If not column is mapped to this field, the value you select here will be assigned t" &
        "o all records that are imported. Leave blank if you want no default value assigne" &
        "d to this field.")
        Me.cboStaGrp.Location = New Point(624, 98)
        Me.cboStaGrp.Margin = New Padding(1)
        Me.cboStaGrp.Name = "cboStaGrp"
        Me.HelpProvider1.SetShowHelp(Me.cboStaGrp, True)
        Me.cboStaGrp.Size = New Size(101, 23)
        Me.cboStaGrp.TabIndex = 18
        '
        'cboPCodeGrp
        '
        Me.cboPCodeGrp.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.cboPCodeGrp.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboPCodeGrp.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeGrp, "If not column is mapped to this field, the value you select here will be assigned t" &
        "o all records that are imported. Leave blank if you want no default value assigne" &
        "d to this field.")
        Me.cboPCodeGrp.Location = New Point(624, 124)
        Me.cboPCodeGrp.Margin = New Padding(1)
        Me.cboPCodeGrp.Name = "cboPCodeGrp"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeGrp, True)
        Me.cboPCodeGrp.Size = New Size(101, 23)
        Me.cboPCodeGrp.TabIndex = 24
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.lblHeader, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.chkHideIgnore, 1, 0)
        Me.TableLayoutPanel6.Location = New Point(3, 324)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Size = New Size(727, 31)
        Me.TableLayoutPanel6.TabIndex = 3
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = AnchorStyles.Left
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = SystemColors.Control
        Me.lblHeader.Font = New Font("Segoe UI", 9.0!, CType((FontStyle.Bold Or FontStyle.Underline), FontStyle))
        Me.lblHeader.ForeColor = SystemColors.ControlText
        Me.lblHeader.Location = New Point(3, 2)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Padding = New Padding(6)
        Me.lblHeader.RightToLeft = RightToLeft.No
        Me.lblHeader.Size = New Size(144, 27)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Column &Field Mapping:"
        '
        'chkHideIgnore
        '
        Me.chkHideIgnore.Anchor = AnchorStyles.Right
        Me.chkHideIgnore.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkHideIgnore, "If checked, all columns mapped as ""Ignore"" will be hidden.")
        Me.chkHideIgnore.Location = New Point(549, 0)
        Me.chkHideIgnore.Margin = New Padding(3, 0, 3, 0)
        Me.chkHideIgnore.Name = "chkHideIgnore"
        Me.chkHideIgnore.Padding = New Padding(6)
        Me.HelpProvider1.SetShowHelp(Me.chkHideIgnore, True)
        Me.chkHideIgnore.Size = New Size(175, 31)
        Me.chkHideIgnore.TabIndex = 1
        Me.chkHideIgnore.Text = "Hide All &Ignored Columns"
        Me.chkHideIgnore.UseVisualStyleBackColor = True
        '
        'txtRowIncr
        '
        Me.txtRowIncr.AcceptsReturn = True
        Me.txtRowIncr.Anchor = AnchorStyles.Left
        Me.txtRowIncr.BackColor = SystemColors.Window
        Me.txtRowIncr.Cursor = Cursors.IBeam
        Me.txtRowIncr.Font = New Font("Segoe UI", 9.0!)
        Me.txtRowIncr.ForeColor = SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.txtRowIncr, resources.GetString("txtRowIncr.HelpString"))
        Me.txtRowIncr.Location = New Point(131, 55)
        Me.txtRowIncr.MaxLength = 0
        Me.txtRowIncr.Name = "txtRowIncr"
        Me.txtRowIncr.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.txtRowIncr, True)
        Me.txtRowIncr.Size = New Size(38, 23)
        Me.txtRowIncr.TabIndex = 7
        Me.txtRowIncr.Text = "1"
        '
        'chkDST
        '
        Me.chkDST.Anchor = AnchorStyles.Left
        Me.chkDST.AutoSize = True
        Me.chkDST.BackColor = SystemColors.Control
        Me.chkDST.Font = New Font("Segoe UI", 9.0!)
        Me.chkDST.ForeColor = SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.chkDST, resources.GetString("chkDST.HelpString"))
        Me.chkDST.Location = New Point(291, 57)
        Me.chkDST.Name = "chkDST"
        Me.chkDST.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkDST, True)
        Me.chkDST.Size = New Size(138, 19)
        Me.chkDST.TabIndex = 9
        Me.chkDST.Text = "D&aylight Saving Time"
        Me.chkDST.UseVisualStyleBackColor = True
        '
        'cboIncrement
        '
        Me.cboIncrement.Anchor = AnchorStyles.Left
        Me.cboIncrement.BackColor = SystemColors.Window
        Me.cboIncrement.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboIncrement.Font = New Font("Segoe UI", 9.0!)
        Me.cboIncrement.ForeColor = SystemColors.WindowText
        Me.HelpProvider1.SetHelpString(Me.cboIncrement, "This is the increment type entry; select from either ""rows"" or ""minutes""")
        Me.cboIncrement.Items.AddRange(New Object() {"Rows", "Minutes"})
        Me.cboIncrement.Location = New Point(175, 55)
        Me.cboIncrement.Name = "cboIncrement"
        Me.cboIncrement.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.cboIncrement, True)
        Me.cboIncrement.Size = New Size(110, 23)
        Me.cboIncrement.TabIndex = 8
        '
        'lblRowIncr
        '
        Me.lblRowIncr.Anchor = AnchorStyles.Left
        Me.lblRowIncr.AutoSize = True
        Me.lblRowIncr.BackColor = SystemColors.Control
        Me.lblRowIncr.Font = New Font("Segoe UI", 9.0!)
        Me.lblRowIncr.ForeColor = SystemColors.ControlText
        Me.lblRowIncr.Location = New Point(3, 59)
        Me.lblRowIncr.Name = "lblRowIncr"
        Me.lblRowIncr.RightToLeft = RightToLeft.No
        Me.lblRowIncr.Size = New Size(122, 15)
        Me.lblRowIncr.TabIndex = 6
        Me.lblRowIncr.Text = "&Row/Time Increment:"
        '
        'chkUseHeadings
        '
        Me.chkUseHeadings.Anchor = AnchorStyles.Left
        Me.chkUseHeadings.AutoSize = True
        Me.chkUseHeadings.BackColor = SystemColors.Control
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkUseHeadings, 4)
        Me.chkUseHeadings.Font = New Font("Segoe UI", 9.0!)
        Me.chkUseHeadings.ForeColor = SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.chkUseHeadings, resources.GetString("chkUseHeadings.HelpString"))
        Me.chkUseHeadings.Location = New Point(3, 30)
        Me.chkUseHeadings.Name = "chkUseHeadings"
        Me.chkUseHeadings.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkUseHeadings, True)
        Me.chkUseHeadings.Size = New Size(230, 19)
        Me.chkUseHeadings.TabIndex = 2
        Me.chkUseHeadings.Text = "Use Column &Headings for Field Names"
        Me.chkUseHeadings.UseVisualStyleBackColor = True
        '
        'txtDelimOther
        '
        Me.txtDelimOther.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.txtDelimOther.Font = New Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.txtDelimOther, "This allows you to specify an arbitrary character as a delimiter")
        Me.txtDelimOther.Location = New Point(587, 55)
        Me.txtDelimOther.Name = "txtDelimOther"
        Me.HelpProvider1.SetShowHelp(Me.txtDelimOther, True)
        Me.txtDelimOther.Size = New Size(62, 23)
        Me.txtDelimOther.TabIndex = 11
        '
        'chkDelimOther
        '
        Me.chkDelimOther.Anchor = AnchorStyles.Left
        Me.chkDelimOther.AutoSize = True
        Me.chkDelimOther.Font = New Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.chkDelimOther, "This allows you to specify an arbitrary character as a delimiter")
        Me.chkDelimOther.Location = New Point(516, 57)
        Me.chkDelimOther.Name = "chkDelimOther"
        Me.HelpProvider1.SetShowHelp(Me.chkDelimOther, True)
        Me.chkDelimOther.Size = New Size(65, 19)
        Me.chkDelimOther.TabIndex = 10
        Me.chkDelimOther.Text = "&Other:  "
        Me.chkDelimOther.UseVisualStyleBackColor = True
        '
        'chkDelimSpaces
        '
        Me.chkDelimSpaces.Anchor = AnchorStyles.Left
        Me.chkDelimSpaces.AutoSize = True
        Me.chkDelimSpaces.Font = New Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.chkDelimSpaces, "Columns are delimited using the one or more spaces")
        Me.chkDelimSpaces.Location = New Point(587, 30)
        Me.chkDelimSpaces.Name = "chkDelimSpaces"
        Me.HelpProvider1.SetShowHelp(Me.chkDelimSpaces, True)
        Me.chkDelimSpaces.Size = New Size(62, 19)
        Me.chkDelimSpaces.TabIndex = 4
        Me.chkDelimSpaces.Text = "&Spaces"
        Me.chkDelimSpaces.UseVisualStyleBackColor = True
        '
        'chkDelimTab
        '
        Me.chkDelimTab.Anchor = AnchorStyles.Left
        Me.chkDelimTab.AutoSize = True
        Me.chkDelimTab.Font = New Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.chkDelimTab, "Columns are delimited using the tab character (ASCII 9)")
        Me.chkDelimTab.Location = New Point(516, 30)
        Me.chkDelimTab.Name = "chkDelimTab"
        Me.HelpProvider1.SetShowHelp(Me.chkDelimTab, True)
        Me.chkDelimTab.Size = New Size(45, 19)
        Me.chkDelimTab.TabIndex = 3
        Me.chkDelimTab.Text = "&Tab"
        Me.chkDelimTab.UseVisualStyleBackColor = True
        '
        'cboImportIndex
        '
        Me.cboImportIndex.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.cboImportIndex.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboImportIndex.Font = New Font("Segoe UI", 9.0!)
        Me.cboImportIndex.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboImportIndex, "When appropriate, shows a list of tables or datasets you can select from found in " &
        "the import file; for Excel, is sheet name; for WDM is dataset name; for DSS is d" &
        "ata series; for BMD is station name ")
        Me.cboImportIndex.Location = New Point(298, 37)
        Me.cboImportIndex.Name = "cboImportIndex"
        Me.HelpProvider1.SetShowHelp(Me.cboImportIndex, True)
        Me.cboImportIndex.Size = New Size(267, 23)
        Me.cboImportIndex.TabIndex = 6
        Me.cboImportIndex.Visible = False
        '
        'lblImportIndex
        '
        Me.lblImportIndex.Anchor = AnchorStyles.Left
        Me.lblImportIndex.AutoSize = True
        Me.lblImportIndex.Font = New Font("Segoe UI", 9.0!)
        Me.lblImportIndex.Location = New Point(233, 41)
        Me.lblImportIndex.Name = "lblImportIndex"
        Me.lblImportIndex.Size = New Size(41, 15)
        Me.lblImportIndex.TabIndex = 5
        Me.lblImportIndex.Text = "Label1"
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = AnchorStyles.Left
        Me.btnJournal.AutoSize = True
        Me.btnJournal.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnJournal.Font = New Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = Global.WRDB.My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New Point(571, 37)
        Me.btnJournal.Name = "btnJournal"
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New Size(22, 22)
        Me.btnJournal.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = AnchorStyles.Left
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = SystemColors.Control
        Me.btnHelp.Font = New Font("Segoe UI", 9.0!)
        Me.btnHelp.ForeColor = SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Click this button to display the WRDB help file and get detailed information abou" &
        "t importing data")
        Me.btnHelp.ImageAlign = ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 0
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New Point(3, 36)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New Size(66, 25)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = AnchorStyles.Left
        Me.btnOptions.AutoSize = True
        Me.btnOptions.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnOptions.BackColor = SystemColors.Control
        Me.btnOptions.Font = New Font("Segoe UI", 9.0!)
        Me.btnOptions.ForeColor = SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnOptions, "This opens a dialog that lets you select additional options for the import")
        Me.btnOptions.ImageAlign = ContentAlignment.MiddleLeft
        Me.btnOptions.ImageIndex = 3
        Me.btnOptions.ImageList = Me.ImageList1
        Me.btnOptions.Location = New Point(75, 36)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnOptions, True)
        Me.btnOptions.Size = New Size(74, 25)
        Me.btnOptions.TabIndex = 3
        Me.btnOptions.Text = "     &Options"
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'btnView
        '
        Me.btnView.Anchor = AnchorStyles.Left
        Me.btnView.AutoSize = True
        Me.btnView.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnView.BackColor = SystemColors.Control
        Me.btnView.Font = New Font("Segoe UI", 9.0!)
        Me.btnView.ForeColor = SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnView, "Display the contents of the import file; note that you must have an native applic" &
        "ation suitable to display the file (for example, Paradox must be installed to vi" &
        "ew .db files).")
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), Image)
        Me.btnView.ImageAlign = ContentAlignment.MiddleLeft
        Me.btnView.Location = New Point(155, 36)
        Me.btnView.Name = "btnView"
        Me.btnView.RightToLeft = RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnView, True)
        Me.btnView.Size = New Size(72, 25)
        Me.btnView.TabIndex = 4
        Me.btnView.Text = "     &View...  "
        Me.btnView.UseVisualStyleBackColor = True
        '
        'chkBackup
        '
        Me.chkBackup.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.chkBackup, 4)
        Me.HelpProvider1.SetHelpString(Me.chkBackup, "If checked, the Working table will be backed up before data are imported")
        Me.chkBackup.Location = New Point(3, 3)
        Me.chkBackup.Name = "chkBackup"
        Me.chkBackup.Padding = New Padding(4)
        Me.HelpProvider1.SetShowHelp(Me.chkBackup, True)
        Me.chkBackup.Size = New Size(289, 27)
        Me.chkBackup.TabIndex = 0
        Me.chkBackup.Text = "&Backup Working table before performing import"
        Me.chkBackup.UseVisualStyleBackColor = True
        '
        'lnkException
        '
        Me.lnkException.Anchor = AnchorStyles.Right
        Me.lnkException.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lnkException, 4)
        Me.HelpProvider1.SetHelpString(Me.lnkException, "This will appear if WRDB encountered an error while trying to parse the import fi" &
        "le. Click to see the full error message. This may occur if the wrong regional nu" &
        "mber format or delimeter is selected.")
        Me.lnkException.Location = New Point(515, 9)
        Me.lnkException.Name = "lnkException"
        Me.HelpProvider1.SetShowHelp(Me.lnkException, True)
        Me.lnkException.Size = New Size(209, 15)
        Me.lnkException.TabIndex = 1
        Me.lnkException.TabStop = True
        Me.lnkException.Text = "Parsing error occurred; click for details"
        Me.lnkException.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.dgvData, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dgvHeader, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tblDefaults, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblData, 0, 5)
        Me.TableLayoutPanel1.Dock = DockStyle.Fill
        Me.TableLayoutPanel1.Location = New Point(8, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.Size = New Size(733, 625)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 8
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.txtDelimOther, 6, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDST, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDelimOther, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtRowIncr, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDelimSpaces, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboIncrement, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDelimTab, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblRowIncr, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkUseHeadings, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label19, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDelimComma, 7, 1)
        Me.TableLayoutPanel2.Location = New Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel2.Size = New Size(727, 81)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.Anchor = AnchorStyles.None
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = SystemColors.Control
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label18, 4)
        Me.Label18.Font = New Font("Segoe UI", 9.0!, CType((FontStyle.Bold Or FontStyle.Underline), FontStyle))
        Me.Label18.ForeColor = SystemColors.ControlText
        Me.Label18.Location = New Point(162, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Padding = New Padding(6)
        Me.Label18.RightToLeft = RightToLeft.No
        Me.Label18.Size = New Size(107, 27)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Import Options:"
        '
        'Label19
        '
        Me.Label19.Anchor = AnchorStyles.None
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = SystemColors.Control
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label19, 3)
        Me.Label19.Font = New Font("Segoe UI", 9.0!, CType((FontStyle.Bold Or FontStyle.Underline), FontStyle))
        Me.Label19.ForeColor = SystemColors.ControlText
        Me.Label19.Location = New Point(580, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Padding = New Padding(6)
        Me.Label19.RightToLeft = RightToLeft.No
        Me.Label19.Size = New Size(80, 27)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Delimiters:"
        '
        'chkDelimComma
        '
        Me.chkDelimComma.Anchor = AnchorStyles.Left
        Me.chkDelimComma.AutoSize = True
        Me.chkDelimComma.Font = New Font("Segoe UI", 9.0!)
        Me.chkDelimComma.Location = New Point(655, 30)
        Me.chkDelimComma.Name = "chkDelimComma"
        Me.chkDelimComma.Size = New Size(69, 19)
        Me.chkDelimComma.TabIndex = 5
        Me.chkDelimComma.Text = "&Comma"
        Me.chkDelimComma.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 8
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.btnCancel, 7, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnJournal, 5, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnHelp, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblImportIndex, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnOptions, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnView, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnContinue, 6, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cboImportIndex, 4, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.chkBackup, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lnkException, 4, 0)
        Me.TableLayoutPanel3.Dock = DockStyle.Fill
        Me.TableLayoutPanel3.Location = New Point(3, 558)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel3.Size = New Size(727, 64)
        Me.TableLayoutPanel3.TabIndex = 7
        '
        'Label20
        '
        Me.Label20.Anchor = AnchorStyles.None
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = SystemColors.Control
        Me.Label20.Font = New Font("Segoe UI", 9.0!, CType((FontStyle.Bold Or FontStyle.Underline), FontStyle))
        Me.Label20.ForeColor = SystemColors.ControlText
        Me.Label20.Location = New Point(300, 87)
        Me.Label20.Name = "Label20"
        Me.Label20.Padding = New Padding(6)
        Me.Label20.RightToLeft = RightToLeft.No
        Me.Label20.Size = New Size(133, 27)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Header Information:"
        '
        'lblData
        '
        Me.lblData.Anchor = AnchorStyles.None
        Me.lblData.AutoSize = True
        Me.lblData.BackColor = SystemColors.Control
        Me.lblData.Font = New Font("Segoe UI", 9.0!, CType((FontStyle.Bold Or FontStyle.Underline), FontStyle))
        Me.lblData.ForeColor = SystemColors.ControlText
        Me.lblData.Location = New Point(304, 485)
        Me.lblData.Name = "lblData"
        Me.lblData.Padding = New Padding(6)
        Me.lblData.RightToLeft = RightToLeft.No
        Me.lblData.Size = New Size(125, 27)
        Me.lblData.TabIndex = 5
        Me.lblData.Text = "Data in Import File:"
        '
        'frmPreviewData
        '
        Me.AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.BackColor = SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New Size(749, 641)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Me.Location = New Point(28, 177)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New Size(765, 637)
        Me.Name = "frmPreviewData"
        Me.Padding = New Padding(8)
        Me.RightToLeft = RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = SizeGripStyle.Show
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Preview Import Data"
        CType(Me.dgvData, ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.dgvHeader, ComponentModel.ISupportInitialize).EndInit()
        Me.tblDefaults.ResumeLayout(False)
        Me.tblDefaults.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
