<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAIAssistant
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAIAssistant))
        Me.btnClear = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.tvTableFieldHelper = New System.Windows.Forms.TreeView()
        Me.btnExpand = New System.Windows.Forms.Button()
        Me.btnCollapse = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.chkDictate = New System.Windows.Forms.CheckBox()
        Me.txtInstructions = New System.Windows.Forms.TextBox()
        Me.cboFormat = New System.Windows.Forms.ComboBox()
        Me.lnkUpload = New System.Windows.Forms.LinkLabel()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.htmlOutput = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.cboHistory = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHistoryClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlOutput = New System.Windows.Forms.Panel()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAIOutput = New System.Windows.Forms.Label()
        Me.tblBottom = New System.Windows.Forms.TableLayoutPanel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.tblGenerate = New System.Windows.Forms.TableLayoutPanel()
        Me.lblOutputFile = New System.Windows.Forms.Label()
        Me.lblReportFormat = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.tblTop = New System.Windows.Forms.TableLayoutPanel()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.chkShowPanel = New System.Windows.Forms.CheckBox()
        Me.splitInstructions = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblDictate = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDictate = New System.Windows.Forms.Label()
        Me.tblRight = New System.Windows.Forms.TableLayoutPanel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExpand = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCollapse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.htmlOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.pnlOutput.SuspendLayout()
        Me.tblMain.SuspendLayout()
        Me.tblBottom.SuspendLayout()
        Me.tblGenerate.SuspendLayout()
        Me.tblTop.SuspendLayout()
        CType(Me.splitInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitInstructions.Panel1.SuspendLayout()
        Me.splitInstructions.Panel2.SuspendLayout()
        Me.splitInstructions.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tblDictate.SuspendLayout()
        Me.tblRight.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClear.AutoSize = True
        Me.btnClear.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnClear, "Clear all instructions entered above.")
        Me.btnClear.Image = My.Resources.ClearWindowContent
        Me.btnClear.Location = New System.Drawing.Point(94, 3)
        Me.btnClear.Name = "btnClear"
        Me.HelpProvider1.SetShowHelp(Me.btnClear, True)
        Me.btnClear.Size = New System.Drawing.Size(69, 25)
        Me.btnClear.TabIndex = 1
        Me.btnClear.Text = " &Clear  "
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'tvTableFieldHelper
        '
        Me.tblRight.SetColumnSpan(Me.tvTableFieldHelper, 2)
        Me.tvTableFieldHelper.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.tvTableFieldHelper, "Use the table & field panel to examine and select table and field names. Select i" &
        "tem then click Paste button to paste to the instructions at the current cursor l" &
        "ocation.")
        Me.tvTableFieldHelper.HideSelection = False
        Me.tvTableFieldHelper.Location = New System.Drawing.Point(3, 3)
        Me.tvTableFieldHelper.Name = "tvTableFieldHelper"
        Me.HelpProvider1.SetShowHelp(Me.tvTableFieldHelper, True)
        Me.tvTableFieldHelper.Size = New System.Drawing.Size(179, 90)
        Me.tvTableFieldHelper.TabIndex = 0
        '
        'btnExpand
        '
        Me.btnExpand.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExpand.AutoSize = True
        Me.btnExpand.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnExpand, "Expand all items in the list above")
        Me.btnExpand.Image = My.Resources.ExpandAll
        Me.btnExpand.Location = New System.Drawing.Point(3, 99)
        Me.btnExpand.Name = "btnExpand"
        Me.HelpProvider1.SetShowHelp(Me.btnExpand, True)
        Me.btnExpand.Size = New System.Drawing.Size(86, 25)
        Me.btnExpand.TabIndex = 1
        Me.btnExpand.Text = "E&xpand"
        Me.btnExpand.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExpand.UseVisualStyleBackColor = True
        '
        'btnCollapse
        '
        Me.btnCollapse.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCollapse.AutoSize = True
        Me.btnCollapse.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnCollapse, "Collapse all items in the list above")
        Me.btnCollapse.Image = My.Resources.CollapseAll
        Me.btnCollapse.Location = New System.Drawing.Point(95, 99)
        Me.btnCollapse.Name = "btnCollapse"
        Me.HelpProvider1.SetShowHelp(Me.btnCollapse, True)
        Me.btnCollapse.Size = New System.Drawing.Size(87, 25)
        Me.btnCollapse.TabIndex = 2
        Me.btnCollapse.Text = "C&ollapse"
        Me.btnCollapse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCollapse.UseVisualStyleBackColor = True
        '
        'btnPaste
        '
        Me.btnPaste.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPaste.AutoSize = True
        Me.btnPaste.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblRight.SetColumnSpan(Me.btnPaste, 2)
        Me.HelpProvider1.SetHelpString(Me.btnPaste, "Click here to paste the selected table or field name to the instructions panel. Yo" &
        "u can also double-click on the item.")
        Me.btnPaste.Image = My.Resources.Paste1
        Me.btnPaste.Location = New System.Drawing.Point(3, 130)
        Me.btnPaste.Name = "btnPaste"
        Me.HelpProvider1.SetShowHelp(Me.btnPaste, True)
        Me.btnPaste.Size = New System.Drawing.Size(179, 25)
        Me.btnPaste.TabIndex = 3
        Me.btnPaste.Text = "&Paste to Instructions"
        Me.btnPaste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPaste.UseVisualStyleBackColor = True
        '
        'chkDictate
        '
        Me.chkDictate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkDictate.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkDictate.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkDictate, "Activate dictation mode. Click again to cancel. Note that only English is supporte" &
        "d.")
        Me.chkDictate.Image = My.Resources.MicrophoneTalking
        Me.chkDictate.Location = New System.Drawing.Point(3, 3)
        Me.chkDictate.Name = "chkDictate"
        Me.HelpProvider1.SetShowHelp(Me.chkDictate, True)
        Me.chkDictate.Size = New System.Drawing.Size(85, 25)
        Me.chkDictate.TabIndex = 0
        Me.chkDictate.Text = "  &Dictate   "
        Me.chkDictate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkDictate.UseVisualStyleBackColor = True
        '
        'txtInstructions
        '
        Me.txtInstructions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.txtInstructions, resources.GetString("txtInstructions.HelpString"))
        Me.txtInstructions.HideSelection = False
        Me.txtInstructions.Location = New System.Drawing.Point(3, 32)
        Me.txtInstructions.Multiline = True
        Me.txtInstructions.Name = "txtInstructions"
        Me.txtInstructions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtInstructions, True)
        Me.txtInstructions.Size = New System.Drawing.Size(694, 86)
        Me.txtInstructions.TabIndex = 1
        Me.txtInstructions.Text = "Generate a tabular summary report grouping by station_id and pcode and reporting " &
    "min, max, and avg result values as well as the record count."
        '
        'cboFormat
        '
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboFormat, "Select the desired file format of the output report.")
        Me.cboFormat.Items.AddRange(New Object() {".txt", ".csv", ".pdf", ".html", ".xlsx"})
        Me.cboFormat.Location = New System.Drawing.Point(800, 3)
        Me.cboFormat.Name = "cboFormat"
        Me.HelpProvider1.SetShowHelp(Me.cboFormat, True)
        Me.cboFormat.Size = New System.Drawing.Size(86, 23)
        Me.cboFormat.TabIndex = 2
        '
        'lnkUpload
        '
        Me.lnkUpload.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkUpload.AutoSize = True
        Me.tblGenerate.SetColumnSpan(Me.lnkUpload, 3)
        Me.HelpProvider1.SetHelpString(Me.lnkUpload, "Click to select file that will be uploaded to AI. You should mention it in the ins" &
        "tructions.")
        Me.lnkUpload.Location = New System.Drawing.Point(3, 29)
        Me.lnkUpload.Name = "lnkUpload"
        Me.lnkUpload.Padding = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.HelpProvider1.SetShowHelp(Me.lnkUpload, True)
        Me.lnkUpload.Size = New System.Drawing.Size(256, 27)
        Me.lnkUpload.TabIndex = 3
        Me.lnkUpload.TabStop = True
        Me.lnkUpload.Text = "Upload file referenced in instructions (optional)"
        '
        'btnGenerate
        '
        Me.btnGenerate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGenerate.AutoSize = True
        Me.btnGenerate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnGenerate, "Generate the specified report or file and save it to the appropriate folder.")
        Me.btnGenerate.Image = My.Resources.Run
        Me.btnGenerate.Location = New System.Drawing.Point(711, 59)
        Me.btnGenerate.Name = "btnGenerate"
        Me.HelpProvider1.SetShowHelp(Me.btnGenerate, True)
        Me.btnGenerate.Size = New System.Drawing.Size(83, 25)
        Me.btnGenerate.TabIndex = 5
        Me.btnGenerate.Text = "&Generate "
        Me.btnGenerate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'btnTest
        '
        Me.btnTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTest.AutoSize = True
        Me.btnTest.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnTest.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.btnTest, "Test the report or query you just generated; if you want to make changes, you can" &
        " revise the instructions and regenerate the report, overwriting the previous ver" &
        "sion automatically.")
        Me.btnTest.Image = My.Resources.Test
        Me.btnTest.Location = New System.Drawing.Point(800, 59)
        Me.btnTest.Name = "btnTest"
        Me.HelpProvider1.SetShowHelp(Me.btnTest, True)
        Me.btnTest.Size = New System.Drawing.Size(86, 25)
        Me.btnTest.TabIndex = 6
        Me.btnTest.Text = "  &Test    "
        Me.btnTest.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'htmlOutput
        '
        Me.htmlOutput.AllowExternalDrop = True
        Me.htmlOutput.BackColor = System.Drawing.SystemColors.Info
        Me.htmlOutput.CreationProperties = Nothing
        Me.htmlOutput.DefaultBackgroundColor = System.Drawing.SystemColors.Window
        Me.htmlOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.htmlOutput, "The response from the AI will be shown here in HTML format.")
        Me.htmlOutput.Location = New System.Drawing.Point(0, 0)
        Me.htmlOutput.Name = "htmlOutput"
        Me.HelpProvider1.SetShowHelp(Me.htmlOutput, True)
        Me.htmlOutput.Size = New System.Drawing.Size(885, 154)
        Me.htmlOutput.TabIndex = 0
        Me.htmlOutput.ZoomFactor = 1.0R
        '
        'cboHistory
        '
        Me.cboHistory.ContextMenuStrip = Me.ContextMenuStrip2
        Me.cboHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboHistory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHistory.ForeColor = System.Drawing.SystemColors.Highlight
        Me.cboHistory.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboHistory, "Select from a list of previous instructions")
        Me.cboHistory.Location = New System.Drawing.Point(3, 3)
        Me.cboHistory.Name = "cboHistory"
        Me.HelpProvider1.SetShowHelp(Me.cboHistory, True)
        Me.cboHistory.Size = New System.Drawing.Size(694, 23)
        Me.cboHistory.TabIndex = 0
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHistoryClear})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(141, 26)
        '
        'mnuHistoryClear
        '
        Me.mnuHistoryClear.Name = "mnuHistoryClear"
        Me.mnuHistoryClear.Size = New System.Drawing.Size(140, 22)
        Me.mnuHistoryClear.Text = "Clear history"
        '
        'pnlOutput
        '
        Me.pnlOutput.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlOutput.Controls.Add(Me.htmlOutput)
        Me.pnlOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOutput.Location = New System.Drawing.Point(3, 323)
        Me.pnlOutput.Name = "pnlOutput"
        Me.pnlOutput.Size = New System.Drawing.Size(889, 158)
        Me.pnlOutput.TabIndex = 4
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 1
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.Controls.Add(Me.pnlOutput, 0, 4)
        Me.tblMain.Controls.Add(Me.lblAIOutput, 0, 3)
        Me.tblMain.Controls.Add(Me.tblBottom, 0, 5)
        Me.tblMain.Controls.Add(Me.tblGenerate, 0, 2)
        Me.tblMain.Controls.Add(Me.tblTop, 0, 0)
        Me.tblMain.Controls.Add(Me.splitInstructions, 0, 1)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 5
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.Size = New System.Drawing.Size(895, 522)
        Me.tblMain.TabIndex = 0
        '
        'lblAIOutput
        '
        Me.lblAIOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAIOutput.AutoSize = True
        Me.lblAIOutput.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblAIOutput.Location = New System.Drawing.Point(3, 305)
        Me.lblAIOutput.Margin = New System.Windows.Forms.Padding(3, 11, 3, 0)
        Me.lblAIOutput.Name = "lblAIOutput"
        Me.lblAIOutput.Size = New System.Drawing.Size(889, 15)
        Me.lblAIOutput.TabIndex = 3
        Me.lblAIOutput.Text = "&AI Output:"
        '
        'tblBottom
        '
        Me.tblBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblBottom.AutoSize = True
        Me.tblBottom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblBottom.ColumnCount = 3
        Me.tblBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblBottom.Controls.Add(Me.btnClose, 2, 0)
        Me.tblBottom.Controls.Add(Me.lblStatus, 0, 0)
        Me.tblBottom.Location = New System.Drawing.Point(3, 488)
        Me.tblBottom.Name = "tblBottom"
        Me.tblBottom.RowCount = 1
        Me.tblBottom.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBottom.Size = New System.Drawing.Size(889, 31)
        Me.tblBottom.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.Location = New System.Drawing.Point(816, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 25)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "    Close    "
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblStatus.Location = New System.Drawing.Point(3, 8)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(40, 15)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Ready"
        '
        'tblGenerate
        '
        Me.tblGenerate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblGenerate.AutoSize = True
        Me.tblGenerate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblGenerate.ColumnCount = 3
        Me.tblGenerate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblGenerate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblGenerate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblGenerate.Controls.Add(Me.lnkUpload, 0, 1)
        Me.tblGenerate.Controls.Add(Me.lblOutputFile, 0, 0)
        Me.tblGenerate.Controls.Add(Me.lblReportFormat, 1, 0)
        Me.tblGenerate.Controls.Add(Me.cboFormat, 2, 0)
        Me.tblGenerate.Controls.Add(Me.btnTest, 2, 2)
        Me.tblGenerate.Controls.Add(Me.btnGenerate, 1, 2)
        Me.tblGenerate.Controls.Add(Me.lblNote, 0, 2)
        Me.tblGenerate.Location = New System.Drawing.Point(3, 204)
        Me.tblGenerate.Name = "tblGenerate"
        Me.tblGenerate.RowCount = 3
        Me.tblGenerate.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGenerate.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGenerate.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGenerate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblGenerate.Size = New System.Drawing.Size(889, 87)
        Me.tblGenerate.TabIndex = 2
        '
        'lblOutputFile
        '
        Me.lblOutputFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblOutputFile.AutoSize = True
        Me.lblOutputFile.Location = New System.Drawing.Point(3, 7)
        Me.lblOutputFile.Name = "lblOutputFile"
        Me.lblOutputFile.Size = New System.Drawing.Size(100, 15)
        Me.lblOutputFile.TabIndex = 0
        Me.lblOutputFile.Text = "File to be created:"
        '
        'lblReportFormat
        '
        Me.lblReportFormat.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblReportFormat.AutoSize = True
        Me.lblReportFormat.Location = New System.Drawing.Point(746, 7)
        Me.lblReportFormat.Name = "lblReportFormat"
        Me.lblReportFormat.Size = New System.Drawing.Size(48, 15)
        Me.lblReportFormat.TabIndex = 1
        Me.lblReportFormat.Text = "&Format:"
        '
        'lblNote
        '
        Me.lblNote.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(3, 58)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Padding = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.lblNote.Size = New System.Drawing.Size(36, 27)
        Me.lblNote.TabIndex = 4
        Me.lblNote.Text = "Note:"
        Me.lblNote.Visible = False
        '
        'tblTop
        '
        Me.tblTop.AutoSize = True
        Me.tblTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblTop.ColumnCount = 2
        Me.tblTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblTop.Controls.Add(Me.lblInstructions, 0, 0)
        Me.tblTop.Controls.Add(Me.chkShowPanel, 1, 0)
        Me.tblTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblTop.Location = New System.Drawing.Point(3, 3)
        Me.tblTop.Name = "tblTop"
        Me.tblTop.RowCount = 1
        Me.tblTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblTop.Size = New System.Drawing.Size(889, 31)
        Me.tblTop.TabIndex = 0
        '
        'lblInstructions
        '
        Me.lblInstructions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInstructions.AutoSize = True
        Me.lblInstructions.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblInstructions.Location = New System.Drawing.Point(3, 16)
        Me.lblInstructions.Margin = New System.Windows.Forms.Padding(3, 11, 3, 0)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(733, 15)
        Me.lblInstructions.TabIndex = 1
        Me.lblInstructions.Text = "&Instructions (describe what you want to create):"
        Me.lblInstructions.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'chkShowPanel
        '
        Me.chkShowPanel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkShowPanel.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkShowPanel.AutoSize = True
        Me.chkShowPanel.Image = My.Resources.TreeView
        Me.chkShowPanel.Location = New System.Drawing.Point(742, 3)
        Me.chkShowPanel.Name = "chkShowPanel"
        Me.chkShowPanel.Size = New System.Drawing.Size(144, 25)
        Me.chkShowPanel.TabIndex = 0
        Me.chkShowPanel.Text = "Show Tables && Fields"
        Me.chkShowPanel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkShowPanel.UseVisualStyleBackColor = True
        '
        'splitInstructions
        '
        Me.splitInstructions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitInstructions.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splitInstructions.Location = New System.Drawing.Point(3, 40)
        Me.splitInstructions.Name = "splitInstructions"
        '
        'splitInstructions.Panel1
        '
        Me.splitInstructions.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'splitInstructions.Panel2
        '
        Me.splitInstructions.Panel2.Controls.Add(Me.tblRight)
        Me.splitInstructions.Size = New System.Drawing.Size(889, 158)
        Me.splitInstructions.SplitterDistance = 700
        Me.splitInstructions.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cboHistory, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInstructions, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tblDictate, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(700, 158)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'tblDictate
        '
        Me.tblDictate.AutoSize = True
        Me.tblDictate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDictate.ColumnCount = 3
        Me.tblDictate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDictate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDictate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblDictate.Controls.Add(Me.lblDictate, 2, 0)
        Me.tblDictate.Controls.Add(Me.btnClear, 1, 0)
        Me.tblDictate.Controls.Add(Me.chkDictate, 0, 0)
        Me.tblDictate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblDictate.Location = New System.Drawing.Point(3, 124)
        Me.tblDictate.Name = "tblDictate"
        Me.tblDictate.RowCount = 1
        Me.tblDictate.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDictate.Size = New System.Drawing.Size(694, 31)
        Me.tblDictate.TabIndex = 2
        '
        'lblDictate
        '
        Me.lblDictate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDictate.AutoSize = True
        Me.lblDictate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDictate.Location = New System.Drawing.Point(169, 8)
        Me.lblDictate.Name = "lblDictate"
        Me.lblDictate.Size = New System.Drawing.Size(162, 15)
        Me.lblDictate.TabIndex = 2
        Me.lblDictate.Text = "Click again to stop dictation..."
        Me.lblDictate.Visible = False
        '
        'tblRight
        '
        Me.tblRight.ColumnCount = 2
        Me.tblRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblRight.Controls.Add(Me.btnExpand, 0, 1)
        Me.tblRight.Controls.Add(Me.tvTableFieldHelper, 0, 0)
        Me.tblRight.Controls.Add(Me.btnCollapse, 1, 1)
        Me.tblRight.Controls.Add(Me.btnPaste, 0, 2)
        Me.tblRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblRight.Location = New System.Drawing.Point(0, 0)
        Me.tblRight.Name = "tblRight"
        Me.tblRight.RowCount = 3
        Me.tblRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRight.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRight.Size = New System.Drawing.Size(185, 158)
        Me.tblRight.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExpand, Me.mnuCollapse, Me.mnuPaste})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(120, 70)
        '
        'mnuExpand
        '
        Me.mnuExpand.Name = "mnuExpand"
        Me.mnuExpand.Size = New System.Drawing.Size(119, 22)
        Me.mnuExpand.Text = "E&xpand"
        '
        'mnuCollapse
        '
        Me.mnuCollapse.Name = "mnuCollapse"
        Me.mnuCollapse.Size = New System.Drawing.Size(119, 22)
        Me.mnuCollapse.Text = "C&ollapse"
        '
        'mnuPaste
        '
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.Size = New System.Drawing.Size(119, 22)
        Me.mnuPaste.Text = "&Paste"
        '
        'frmAIAssistant
        '
        Me.AcceptButton = Me.btnGenerate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(895, 522)
        Me.Controls.Add(Me.tblMain)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "frmAIAssistant"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AI Assistant"
        CType(Me.htmlOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.pnlOutput.ResumeLayout(False)
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.tblBottom.ResumeLayout(False)
        Me.tblBottom.PerformLayout()
        Me.tblGenerate.ResumeLayout(False)
        Me.tblGenerate.PerformLayout()
        Me.tblTop.ResumeLayout(False)
        Me.tblTop.PerformLayout()
        Me.splitInstructions.Panel1.ResumeLayout(False)
        Me.splitInstructions.Panel2.ResumeLayout(False)
        CType(Me.splitInstructions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitInstructions.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tblDictate.ResumeLayout(False)
        Me.tblDictate.PerformLayout()
        Me.tblRight.ResumeLayout(False)
        Me.tblRight.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnClear As Button
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents tblMain As TableLayoutPanel
    Friend WithEvents btnShowHidePanel As Button
    Friend WithEvents tvTableFieldHelper As TreeView
    Friend WithEvents tblRight As TableLayoutPanel
    Friend WithEvents btnExpand As Button
    Friend WithEvents btnCollapse As Button
    Friend WithEvents btnPaste As Button
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents mnuExpand As ToolStripMenuItem
    Friend WithEvents mnuCollapse As ToolStripMenuItem
    Friend WithEvents mnuPaste As ToolStripMenuItem
    Friend WithEvents btnDictate As Button
    Friend WithEvents chkDictate As CheckBox
    Friend WithEvents lblDictate As Label
    Friend WithEvents tblTop As TableLayoutPanel
    Friend WithEvents chkShowPanel As System.Windows.Forms.CheckBox
    Friend WithEvents splitInstructions As System.Windows.Forms.SplitContainer
    Friend WithEvents txtInstructions As System.Windows.Forms.TextBox
    Friend WithEvents tblBottom As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents tblGenerate As TableLayoutPanel
    Friend WithEvents lnkUpload As LinkLabel
    Friend WithEvents lblOutputFile As Label
    Friend WithEvents lblReportFormat As Label
    Friend WithEvents cboFormat As ComboBox
    Friend WithEvents tblDictate As TableLayoutPanel
    Friend WithEvents btnTest As Button
    Friend WithEvents btnGenerate As Button
    Friend WithEvents lblNote As Label
    Friend WithEvents pnlOutput As Panel
    Friend WithEvents htmlOutput As Microsoft.Web.WebView2.WinForms.WebView2
    Friend WithEvents cboHistory As ComboBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblInstructions As Label
    Friend WithEvents lblAIOutput As Label
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents mnuHistoryClear As ToolStripMenuItem
End Class
