<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRanges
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRanges))
        Me.cboOption = New System.Windows.Forms.ComboBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.btnShowSQL = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnGIS = New System.Windows.Forms.Button()
        Me.cboSta = New System.Windows.Forms.ComboBox()
        Me.lstSta = New System.Windows.Forms.ListBox()
        Me.chkAvail = New System.Windows.Forms.CheckBox()
        Me.lstPCode = New System.Windows.Forms.ListBox()
        Me.cboPCode = New System.Windows.Forms.ComboBox()
        Me.cboCCode = New System.Windows.Forms.ComboBox()
        Me.lstCCode = New System.Windows.Forms.ListBox()
        Me.dtEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtStart = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnCCode = New System.Windows.Forms.Button()
        Me.btnSta = New System.Windows.Forms.Button()
        Me.btnPCode = New System.Windows.Forms.Button()
        Me.btnDates = New System.Windows.Forms.Button()
        Me.chkAutoClose = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSta = New System.Windows.Forms.Label()
        Me.lblCCode = New System.Windows.Forms.Label()
        Me.lblPCode = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboOption
        '
        Me.cboOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboOption, 6)
        Me.cboOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOption.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboOption.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboOption, resources.GetString("cboOption.HelpString"))
        Me.cboOption.Items.AddRange(New Object() {"Select from browser and create new result set", "Select from all open browsers and create new result set", "Select from browser and append to previous result set", "Select from previous results set and replace (drill-down)"})
        Me.cboOption.Location = New System.Drawing.Point(2, 188)
        Me.cboOption.Margin = New System.Windows.Forms.Padding(2)
        Me.cboOption.Name = "cboOption"
        Me.HelpProvider1.SetShowHelp(Me.cboOption, True)
        Me.cboOption.Size = New System.Drawing.Size(541, 23)
        Me.cboOption.TabIndex = 19
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnClose, "This will close the form; the last query you executed will be active for all foll" &
        "owing operations until you perform another query.")
        Me.btnClose.Location = New System.Drawing.Point(473, 2)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(1)
        Me.HelpProvider1.SetShowHelp(Me.btnClose, True)
        Me.btnClose.Size = New System.Drawing.Size(66, 27)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "   Close   "
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnExecute
        '
        Me.btnExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExecute.AutoSize = True
        Me.btnExecute.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExecute.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.HelpProvider1.SetHelpString(Me.btnExecute, resources.GetString("btnExecute.HelpString"))
        Me.btnExecute.Location = New System.Drawing.Point(410, 2)
        Me.btnExecute.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Padding = New System.Windows.Forms.Padding(1)
        Me.HelpProvider1.SetShowHelp(Me.btnExecute, True)
        Me.btnExecute.Size = New System.Drawing.Size(59, 27)
        Me.btnExecute.TabIndex = 5
        Me.btnExecute.Text = "&Execute"
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'btnShowSQL
        '
        Me.btnShowSQL.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnShowSQL.AutoSize = True
        Me.btnShowSQL.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnShowSQL, "This shows the SQL query string resulting from the selections you made on this fo" &
        "rm.")
        Me.btnShowSQL.Location = New System.Drawing.Point(148, 2)
        Me.btnShowSQL.Margin = New System.Windows.Forms.Padding(2)
        Me.btnShowSQL.Name = "btnShowSQL"
        Me.btnShowSQL.Padding = New System.Windows.Forms.Padding(1)
        Me.HelpProvider1.SetShowHelp(Me.btnShowSQL, True)
        Me.btnShowSQL.Size = New System.Drawing.Size(72, 27)
        Me.btnShowSQL.TabIndex = 2
        Me.btnShowSQL.Text = "Show S&QL"
        Me.btnShowSQL.UseVisualStyleBackColor = True
        Me.btnShowSQL.Visible = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.AutoSize = True
        Me.btnSelectAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSelectAll, resources.GetString("btnSelectAll.HelpString"))
        Me.btnSelectAll.Location = New System.Drawing.Point(339, 2)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Padding = New System.Windows.Forms.Padding(1)
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAll, True)
        Me.btnSelectAll.Size = New System.Drawing.Size(67, 27)
        Me.btnSelectAll.TabIndex = 4
        Me.btnSelectAll.Text = "Select &All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnGIS
        '
        Me.btnGIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGIS.AutoSize = True
        Me.btnGIS.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnGIS, "Open the GIS form and select from stations in browser (or, if running inside of " &
        "BASINS, select the currently highlighted stations)")
        Me.btnGIS.Image = My.Resources.Resources.SearchWebHS
        Me.btnGIS.Location = New System.Drawing.Point(199, 23)
        Me.btnGIS.Margin = New System.Windows.Forms.Padding(2)
        Me.btnGIS.Name = "btnGIS"
        Me.btnGIS.Padding = New System.Windows.Forms.Padding(1)
        Me.HelpProvider1.SetShowHelp(Me.btnGIS, True)
        Me.btnGIS.Size = New System.Drawing.Size(24, 24)
        Me.btnGIS.TabIndex = 3
        Me.btnGIS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnGIS, "Select on GIS map")
        Me.btnGIS.UseVisualStyleBackColor = True
        '
        'cboSta
        '
        Me.cboSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSta.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboSta.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboSta, resources.GetString("cboSta.HelpString"))
        Me.cboSta.Location = New System.Drawing.Point(2, 24)
        Me.cboSta.Margin = New System.Windows.Forms.Padding(2)
        Me.cboSta.Name = "cboSta"
        Me.HelpProvider1.SetShowHelp(Me.cboSta, True)
        Me.cboSta.Size = New System.Drawing.Size(193, 23)
        Me.cboSta.TabIndex = 2
        '
        'lstSta
        '
        Me.lstSta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstSta, 3)
        Me.lstSta.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lstSta.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstSta, resources.GetString("lstSta.HelpString"))
        Me.lstSta.IntegralHeight = False
        Me.lstSta.ItemHeight = 15
        Me.lstSta.Location = New System.Drawing.Point(2, 53)
        Me.lstSta.Margin = New System.Windows.Forms.Padding(2)
        Me.lstSta.Name = "lstSta"
        Me.lstSta.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstSta, True)
        Me.lstSta.Size = New System.Drawing.Size(282, 10)
        Me.lstSta.TabIndex = 7
        '
        'chkAvail
        '
        Me.chkAvail.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAvail.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkAvail, 7)
        Me.chkAvail.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.chkAvail, resources.GetString("chkAvail.HelpString"))
        Me.chkAvail.Location = New System.Drawing.Point(2, 215)
        Me.chkAvail.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAvail.Name = "chkAvail"
        Me.HelpProvider1.SetShowHelp(Me.chkAvail, True)
        Me.chkAvail.Size = New System.Drawing.Size(541, 19)
        Me.chkAvail.TabIndex = 20
        Me.chkAvail.Text = "&Display only available values"
        Me.chkAvail.UseVisualStyleBackColor = True
        '
        'lstPCode
        '
        Me.lstPCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstPCode, 3)
        Me.lstPCode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lstPCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstPCode, resources.GetString("lstPCode.HelpString"))
        Me.lstPCode.IntegralHeight = False
        Me.lstPCode.ItemHeight = 15
        Me.lstPCode.Location = New System.Drawing.Point(2, 118)
        Me.lstPCode.Margin = New System.Windows.Forms.Padding(2)
        Me.lstPCode.Name = "lstPCode"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstPCode, 4)
        Me.lstPCode.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstPCode, True)
        Me.lstPCode.Size = New System.Drawing.Size(282, 66)
        Me.lstPCode.TabIndex = 14
        '
        'cboPCode
        '
        Me.cboPCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboPCode, 2)
        Me.cboPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboPCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCode, resources.GetString("cboPCode.HelpString"))
        Me.cboPCode.Location = New System.Drawing.Point(2, 89)
        Me.cboPCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboPCode.Name = "cboPCode"
        Me.HelpProvider1.SetShowHelp(Me.cboPCode, True)
        Me.cboPCode.Size = New System.Drawing.Size(221, 23)
        Me.cboPCode.TabIndex = 11
        '
        'cboCCode
        '
        Me.cboCCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboCCode, 2)
        Me.cboCCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboCCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCode, resources.GetString("cboCCode.HelpString"))
        Me.cboCCode.Location = New System.Drawing.Point(288, 24)
        Me.cboCCode.Margin = New System.Windows.Forms.Padding(2)
        Me.cboCCode.Name = "cboCCode"
        Me.HelpProvider1.SetShowHelp(Me.cboCCode, True)
        Me.cboCCode.Size = New System.Drawing.Size(192, 23)
        Me.cboCCode.TabIndex = 5
        '
        'lstCCode
        '
        Me.lstCCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstCCode, 3)
        Me.lstCCode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lstCCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstCCode, resources.GetString("lstCCode.HelpString"))
        Me.lstCCode.IntegralHeight = False
        Me.lstCCode.ItemHeight = 15
        Me.lstCCode.Location = New System.Drawing.Point(288, 53)
        Me.lstCCode.Margin = New System.Windows.Forms.Padding(2)
        Me.lstCCode.Name = "lstCCode"
        Me.lstCCode.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstCCode, True)
        Me.lstCCode.Size = New System.Drawing.Size(255, 10)
        Me.lstCCode.TabIndex = 8
        '
        'dtEnd
        '
        Me.dtEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.dtEnd, 3)
        Me.HelpProvider1.SetHelpString(Me.dtEnd, resources.GetString("dtEnd.HelpString"))
        Me.dtEnd.Location = New System.Drawing.Point(288, 181)
        Me.dtEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.dtEnd.Name = "dtEnd"
        Me.HelpProvider1.SetShowHelp(Me.dtEnd, True)
        Me.dtEnd.Size = New System.Drawing.Size(255, 23)
        Me.dtEnd.TabIndex = 18
        '
        'dtStart
        '
        Me.dtStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.dtStart, 3)
        Me.HelpProvider1.SetHelpString(Me.dtStart, resources.GetString("dtStart.HelpString"))
        Me.dtStart.Location = New System.Drawing.Point(288, 136)
        Me.dtStart.Margin = New System.Windows.Forms.Padding(2)
        Me.dtStart.Name = "dtStart"
        Me.HelpProvider1.SetShowHelp(Me.dtStart, True)
        Me.dtStart.Size = New System.Drawing.Size(255, 23)
        Me.dtStart.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label2, 3)
        Me.Label2.Location = New System.Drawing.Point(370, 164)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 15)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "End at 23:59 on:"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Location = New System.Drawing.Point(371, 119)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Start at 0:00 on:"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.AutoSize = True
        Me.btnSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSave, "You will be prompted to enter a unique name for this query specification. That wa" &
        "y, you can reuse the query on this, or any other table by clicking ""Saved Queri" &
        "es"" item on the Select menu.")
        Me.btnSave.Location = New System.Drawing.Point(74, 2)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(1)
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New System.Drawing.Size(70, 27)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "   &Save...   "
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCCode
        '
        Me.btnCCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCCode.AutoSize = True
        Me.btnCCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnCCode, "Click this button to clear all selections (thus selecting all items).")
        Me.btnCCode.Location = New System.Drawing.Point(485, 22)
        Me.btnCCode.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCCode.Name = "btnCCode"
        Me.btnCCode.Padding = New System.Windows.Forms.Padding(1)
        Me.HelpProvider1.SetShowHelp(Me.btnCCode, True)
        Me.btnCCode.Size = New System.Drawing.Size(57, 27)
        Me.btnCCode.TabIndex = 6
        Me.btnCCode.Text = "    All    "
        Me.btnCCode.UseVisualStyleBackColor = True
        '
        'btnSta
        '
        Me.btnSta.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSta.AutoSize = True
        Me.btnSta.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnSta, "Click this button to clear all selections (thus selecting all items).")
        Me.btnSta.Location = New System.Drawing.Point(227, 22)
        Me.btnSta.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSta.Name = "btnSta"
        Me.btnSta.Padding = New System.Windows.Forms.Padding(1)
        Me.HelpProvider1.SetShowHelp(Me.btnSta, True)
        Me.btnSta.Size = New System.Drawing.Size(57, 27)
        Me.btnSta.TabIndex = 4
        Me.btnSta.Text = "    All    "
        Me.btnSta.UseVisualStyleBackColor = True
        '
        'btnPCode
        '
        Me.btnPCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPCode.AutoSize = True
        Me.btnPCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnPCode, "Click this button to clear all selections (thus selecting all items).")
        Me.btnPCode.Location = New System.Drawing.Point(227, 87)
        Me.btnPCode.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPCode.Name = "btnPCode"
        Me.btnPCode.Padding = New System.Windows.Forms.Padding(1)
        Me.HelpProvider1.SetShowHelp(Me.btnPCode, True)
        Me.btnPCode.Size = New System.Drawing.Size(57, 27)
        Me.btnPCode.TabIndex = 12
        Me.btnPCode.Text = "    All    "
        Me.btnPCode.UseVisualStyleBackColor = True
        '
        'btnDates
        '
        Me.btnDates.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDates.AutoSize = True
        Me.btnDates.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnDates, "Click this button to clear all selections (thus selecting all items).")
        Me.btnDates.Location = New System.Drawing.Point(485, 87)
        Me.btnDates.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDates.Name = "btnDates"
        Me.btnDates.Padding = New System.Windows.Forms.Padding(1)
        Me.HelpProvider1.SetShowHelp(Me.btnDates, True)
        Me.btnDates.Size = New System.Drawing.Size(57, 27)
        Me.btnDates.TabIndex = 13
        Me.btnDates.Text = "    All    "
        Me.btnDates.UseVisualStyleBackColor = True
        '
        'chkAutoClose
        '
        Me.chkAutoClose.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkAutoClose.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkAutoClose, "If checked, will execute query and automatically close this form. This will also " &
        "reset the associated User Preference.")
        Me.chkAutoClose.Location = New System.Drawing.Point(224, 6)
        Me.chkAutoClose.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAutoClose.Name = "chkAutoClose"
        Me.HelpProvider1.SetShowHelp(Me.chkAutoClose, True)
        Me.chkAutoClose.Size = New System.Drawing.Size(111, 19)
        Me.chkAutoClose.TabIndex = 3
        Me.chkAutoClose.Text = "&Auto Close on Execute"
        Me.chkAutoClose.UseVisualStyleBackColor = True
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
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(2, 2)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(1)
        Me.btnHelp.Size = New System.Drawing.Size(68, 27)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 61.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 61.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnGIS, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAvail, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.cboPCode, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cboCCode, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSta, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstCCode, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSta, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCCode, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lstSta, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPCode, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.lstPCode, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.dtStart, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.dtEnd, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cboOption, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCCode, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSta, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPCode, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDates, 5, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 14
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.666664!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.333336!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(545, 271)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblSta
        '
        Me.lblSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSta.AutoSize = True
        Me.lblSta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblSta, 3)
        Me.lblSta.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblSta.Location = New System.Drawing.Point(2, 3)
        Me.lblSta.Margin = New System.Windows.Forms.Padding(2, 3, 2, 0)
        Me.lblSta.Name = "lblSta"
        Me.lblSta.Size = New System.Drawing.Size(282, 17)
        Me.lblSta.TabIndex = 0
        Me.lblSta.Text = "Stations:"
        Me.lblSta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSta.UseCompatibleTextRendering = True
        '
        'lblCCode
        '
        Me.lblCCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCCode.AutoSize = True
        Me.lblCCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblCCode, 3)
        Me.lblCCode.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblCCode.Location = New System.Drawing.Point(288, 3)
        Me.lblCCode.Margin = New System.Windows.Forms.Padding(2, 3, 2, 0)
        Me.lblCCode.Name = "lblCCode"
        Me.lblCCode.Size = New System.Drawing.Size(255, 17)
        Me.lblCCode.TabIndex = 1
        Me.lblCCode.Text = "Compositing Codes:"
        Me.lblCCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCCode.UseCompatibleTextRendering = True
        '
        'lblPCode
        '
        Me.lblPCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPCode.AutoSize = True
        Me.lblPCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblPCode, 3)
        Me.lblPCode.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblPCode.Location = New System.Drawing.Point(2, 68)
        Me.lblPCode.Margin = New System.Windows.Forms.Padding(2, 3, 2, 0)
        Me.lblPCode.Name = "lblPCode"
        Me.lblPCode.Size = New System.Drawing.Size(282, 17)
        Me.lblPCode.TabIndex = 9
        Me.lblPCode.Text = "Parameters:"
        Me.lblPCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPCode.UseCompatibleTextRendering = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label6, 3)
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label6.Location = New System.Drawing.Point(288, 68)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(255, 17)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Dates:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label6.UseCompatibleTextRendering = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 7
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 6)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.chkAutoClose, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClose, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnShowSQL, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnExecute, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectAll, 4, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 238)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(541, 31)
        Me.TableLayoutPanel2.TabIndex = 21
        '
        'frmRanges
        '
        Me.AcceptButton = Me.btnExecute
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(555, 281)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(348, 320)
        Me.Name = "frmRanges"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Data Ranges"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cboOption As ComboBox
    Friend WithEvents btnClose As Button
    Friend WithEvents btnExecute As Button
    Friend WithEvents btnShowSQL As Button
    Friend WithEvents btnSelectAll As Button
    Friend WithEvents cboSta As ComboBox
    Friend WithEvents lstSta As ListBox
    Friend WithEvents chkAvail As CheckBox
    Friend WithEvents cboPCode As ComboBox
    Friend WithEvents lstPCode As ListBox
    Friend WithEvents cboCCode As ComboBox
    Friend WithEvents lstCCode As ListBox
    Friend WithEvents dtEnd As DateTimePicker
    Friend WithEvents dtStart As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnSave As Button
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents btnGIS As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnHelp As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblSta As Label
    Friend WithEvents lblCCode As Label
    Friend WithEvents lblPCode As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btnCCode As Button
    Friend WithEvents btnSta As Button
    Friend WithEvents btnPCode As Button
    Friend WithEvents btnDates As Button
    Friend WithEvents chkAutoClose As CheckBox
End Class
