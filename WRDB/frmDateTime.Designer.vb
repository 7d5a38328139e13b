<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDateTime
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
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmDateTime))
        ImageList1 = New ImageList(components)
        TableLayoutPanel2 = New TableLayoutPanel()
        Label1 = New Label()
        lblRegGroup = New Label()
        TableLayoutPanel1 = New TableLayoutPanel()
        btnHelp = New Button()
        btnOK = New Button()
        btnCancel = New Button()
        cboRegGroup = New ComboBox()
        chkHighlightEmpty = New CheckBox()
        chkHighlightExcursions = New CheckBox()
        lblAggregate = New Label()
        cboAggregate = New ComboBox()
        lblDisplay = New Label()
        cboDisplay = New ComboBox()
        chkAddRows = New CheckBox()
        lblWtdAvgField = New Label()
        cboWtdAvgField = New ComboBox()
        TableLayoutPanel3 = New TableLayoutPanel()
        optStations = New RadioButton()
        optPCodes = New RadioButton()
        HelpProvider1 = New HelpProvider()
        TableLayoutPanel2.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        SuspendLayout()
        ' 
        ' ImageList1
        ' 
        ImageList1.ColorDepth = ColorDepth.Depth8Bit
        ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), ImageListStreamer)
        ImageList1.TransparentColor = Color.Fuchsia
        ImageList1.Images.SetKeyName(0, "Find.bmp")
        ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        ImageList1.Images.SetKeyName(2, "Relationships.bmp")
        ImageList1.Images.SetKeyName(3, "Help.png")
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.Controls.Add(Label1, 0, 0)
        TableLayoutPanel2.Controls.Add(lblRegGroup, 0, 7)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 0, 8)
        TableLayoutPanel2.Controls.Add(cboRegGroup, 1, 7)
        TableLayoutPanel2.Controls.Add(chkHighlightEmpty, 0, 5)
        TableLayoutPanel2.Controls.Add(chkHighlightExcursions, 0, 6)
        TableLayoutPanel2.Controls.Add(lblAggregate, 0, 1)
        TableLayoutPanel2.Controls.Add(cboAggregate, 1, 1)
        TableLayoutPanel2.Controls.Add(lblDisplay, 0, 2)
        TableLayoutPanel2.Controls.Add(cboDisplay, 1, 2)
        TableLayoutPanel2.Controls.Add(chkAddRows, 0, 4)
        TableLayoutPanel2.Controls.Add(lblWtdAvgField, 0, 3)
        TableLayoutPanel2.Controls.Add(cboWtdAvgField, 1, 3)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel3, 1, 0)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(0, 0)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.Padding = New Padding(8)
        TableLayoutPanel2.RowCount = 9
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel2.Size = New Size(396, 553)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left
        Label1.AutoSize = True
        Label1.Location = New Point(11, 16)
        Label1.Name = "Label1"
        Label1.Size = New Size(103, 15)
        Label1.TabIndex = 0
        Label1.Text = "Column Contains:"
        ' 
        ' lblRegGroup
        ' 
        lblRegGroup.Anchor = AnchorStyles.Left
        lblRegGroup.AutoSize = True
        lblRegGroup.Enabled = False
        lblRegGroup.Location = New Point(11, 208)
        lblRegGroup.Name = "lblRegGroup"
        lblRegGroup.Size = New Size(144, 15)
        lblRegGroup.TabIndex = 11
        lblRegGroup.Text = "&Criteria Regulatory Group:"
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 3
        TableLayoutPanel2.SetColumnSpan(TableLayoutPanel1, 2)
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(btnHelp, 0, 0)
        TableLayoutPanel1.Controls.Add(btnOK, 1, 0)
        TableLayoutPanel1.Controls.Add(btnCancel, 2, 0)
        TableLayoutPanel1.Location = New Point(11, 372)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Size = New Size(374, 31)
        TableLayoutPanel1.TabIndex = 13
        ' 
        ' btnHelp
        ' 
        btnHelp.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnHelp.AutoSize = True
        btnHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnHelp.BackColor = Color.Transparent
        btnHelp.ImageAlign = ContentAlignment.MiddleLeft
        btnHelp.ImageIndex = 3
        btnHelp.ImageList = ImageList1
        btnHelp.Location = New Point(3, 3)
        btnHelp.Name = "btnHelp"
        btnHelp.Size = New Size(66, 25)
        btnHelp.TabIndex = 0
        btnHelp.Text = "     &Help   "
        btnHelp.UseVisualStyleBackColor = True
        ' 
        ' btnOK
        ' 
        btnOK.Anchor = AnchorStyles.None
        btnOK.AutoSize = True
        btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOK.DialogResult = DialogResult.OK
        btnOK.Location = New Point(255, 3)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(57, 25)
        btnOK.TabIndex = 1
        btnOK.Text = "    OK    "
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.None
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(318, 3)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(53, 25)
        btnCancel.TabIndex = 2
        btnCancel.Text = "Cancel"
        ' 
        ' cboRegGroup
        ' 
        cboRegGroup.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboRegGroup.DropDownStyle = ComboBoxStyle.DropDownList
        cboRegGroup.Enabled = False
        cboRegGroup.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboRegGroup, "Select the name of the regulatory group defined in the Criteria support table t" &
        "o be used for determining criteria violations.")
        cboRegGroup.Items.AddRange(New Object() {"Basin_Name", "Branch_ID", "County_Name", "EcoRegion", "HUC", "Other", "PlanRegion", "Reach_ID", "Remarks", "Station_ID", "Station_Type", "WaterBodyType"})
        cboRegGroup.Location = New Point(161, 204)
        cboRegGroup.Name = "cboRegGroup"
        HelpProvider1.SetShowHelp(cboRegGroup, True)
        cboRegGroup.Size = New Size(224, 23)
        cboRegGroup.Sorted = True
        cboRegGroup.TabIndex = 12
        ' 
        ' chkHighlightEmpty
        ' 
        chkHighlightEmpty.AutoSize = True
        TableLayoutPanel2.SetColumnSpan(chkHighlightEmpty, 2)
        HelpProvider1.SetHelpString(chkHighlightEmpty, "If checked, empty cells in the cross-tab report will be highlighted in color.")
        chkHighlightEmpty.Location = New Point(11, 154)
        chkHighlightEmpty.Name = "chkHighlightEmpty"
        HelpProvider1.SetShowHelp(chkHighlightEmpty, True)
        chkHighlightEmpty.Size = New Size(141, 19)
        chkHighlightEmpty.TabIndex = 9
        chkHighlightEmpty.Text = "Highlight &Empty Cells"
        chkHighlightEmpty.UseVisualStyleBackColor = True
        ' 
        ' chkHighlightExcursions
        ' 
        chkHighlightExcursions.AutoSize = True
        TableLayoutPanel2.SetColumnSpan(chkHighlightExcursions, 2)
        HelpProvider1.SetHelpString(chkHighlightExcursions, "If checked, cells contiaining values outside the criteria limits identified in the " &
        "PCodes table (or overridden in the Criteria table).")
        chkHighlightExcursions.Location = New Point(11, 179)
        chkHighlightExcursions.Name = "chkHighlightExcursions"
        HelpProvider1.SetShowHelp(chkHighlightExcursions, True)
        chkHighlightExcursions.Size = New Size(134, 19)
        chkHighlightExcursions.TabIndex = 10
        chkHighlightExcursions.Text = "Highlight E&xcursions"
        chkHighlightExcursions.UseVisualStyleBackColor = True
        ' 
        ' lblAggregate
        ' 
        lblAggregate.Anchor = AnchorStyles.Left
        lblAggregate.AutoSize = True
        lblAggregate.Location = New Point(11, 46)
        lblAggregate.Name = "lblAggregate"
        lblAggregate.Size = New Size(116, 15)
        lblAggregate.TabIndex = 2
        lblAggregate.Text = "&Aggregation Option:"
        ' 
        ' cboAggregate
        ' 
        cboAggregate.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboAggregate.DropDownStyle = ComboBoxStyle.DropDownList
        cboAggregate.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboAggregate, "Select the aggregation period over which values will be combined.")
        cboAggregate.Items.AddRange(New Object() {"None", "Day", "Month", "Year"})
        cboAggregate.Location = New Point(161, 42)
        cboAggregate.Name = "cboAggregate"
        HelpProvider1.SetShowHelp(cboAggregate, True)
        cboAggregate.Size = New Size(224, 23)
        cboAggregate.TabIndex = 3
        ' 
        ' lblDisplay
        ' 
        lblDisplay.Anchor = AnchorStyles.Left
        lblDisplay.AutoSize = True
        lblDisplay.Location = New Point(11, 75)
        lblDisplay.Name = "lblDisplay"
        lblDisplay.Size = New Size(104, 15)
        lblDisplay.TabIndex = 4
        lblDisplay.Text = "&Display Results As:"
        ' 
        ' cboDisplay
        ' 
        cboDisplay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboDisplay.DropDownStyle = ComboBoxStyle.DropDownList
        cboDisplay.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboDisplay, resources.GetString("cboDisplay.HelpString"))
        cboDisplay.Items.AddRange(New Object() {"Numeric Lists", "RCodes/Detection Lmt Lists", "Averages", "Weighted Averages", "Minima", "Maxima"})
        cboDisplay.Location = New Point(161, 71)
        cboDisplay.Name = "cboDisplay"
        HelpProvider1.SetShowHelp(cboDisplay, True)
        cboDisplay.Size = New Size(224, 23)
        cboDisplay.TabIndex = 5
        ' 
        ' chkAddRows
        ' 
        chkAddRows.AutoSize = True
        TableLayoutPanel2.SetColumnSpan(chkAddRows, 2)
        HelpProvider1.SetHelpString(chkAddRows, "If checked and the Aggregation Option is not None, empty rows will be inserted as" &
        " placeholders for missing data.")
        chkAddRows.Location = New Point(11, 129)
        chkAddRows.Name = "chkAddRows"
        HelpProvider1.SetShowHelp(chkAddRows, True)
        chkAddRows.Size = New Size(210, 19)
        chkAddRows.TabIndex = 8
        chkAddRows.Text = "Add Empty Rows for &Missing Dates"
        chkAddRows.UseVisualStyleBackColor = True
        ' 
        ' lblWtdAvgField
        ' 
        lblWtdAvgField.Anchor = AnchorStyles.Left
        lblWtdAvgField.AutoSize = True
        lblWtdAvgField.Location = New Point(11, 104)
        lblWtdAvgField.Name = "lblWtdAvgField"
        lblWtdAvgField.Size = New Size(93, 15)
        lblWtdAvgField.TabIndex = 6
        lblWtdAvgField.Text = "&Weighting Field:"
        lblWtdAvgField.Visible = False
        ' 
        ' cboWtdAvgField
        ' 
        cboWtdAvgField.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboWtdAvgField.DropDownStyle = ComboBoxStyle.DropDownList
        cboWtdAvgField.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboWtdAvgField, resources.GetString("cboWtdAvgField.HelpString"))
        cboWtdAvgField.Items.AddRange(New Object() {"Station_Type", "Data_Freq", "Latitude", "Longitude", "Elevation", "HUC", "Branch_ID", "River_Mile", "Reach_ID", "Dr_Area", "Agency", "Ref_ID", "Remarks", "Other", "WaterBodyType", "Basin_Name", "EcoRegion", "PlanRegion"})
        cboWtdAvgField.Location = New Point(161, 100)
        cboWtdAvgField.Name = "cboWtdAvgField"
        HelpProvider1.SetShowHelp(cboWtdAvgField, True)
        cboWtdAvgField.Size = New Size(224, 23)
        cboWtdAvgField.TabIndex = 7
        cboWtdAvgField.Visible = False
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel3.AutoSize = True
        TableLayoutPanel3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel3.ColumnCount = 2
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20F))
        TableLayoutPanel3.Controls.Add(optStations, 1, 0)
        TableLayoutPanel3.Controls.Add(optPCodes, 0, 0)
        TableLayoutPanel3.Location = New Point(161, 11)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 1
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.Size = New Size(224, 25)
        TableLayoutPanel3.TabIndex = 1
        ' 
        ' optStations
        ' 
        optStations.Anchor = AnchorStyles.None
        optStations.AutoSize = True
        HelpProvider1.SetHelpString(optStations, "Rows contain date-times and parameters, columns contain stations.")
        optStations.Location = New Point(134, 3)
        optStations.Name = "optStations"
        HelpProvider1.SetShowHelp(optStations, True)
        optStations.Size = New Size(67, 19)
        optStations.TabIndex = 1
        optStations.TabStop = True
        optStations.Text = "&Stations"
        optStations.UseVisualStyleBackColor = True
        ' 
        ' optPCodes
        ' 
        optPCodes.Anchor = AnchorStyles.None
        optPCodes.AutoSize = True
        HelpProvider1.SetHelpString(optPCodes, "Rows contain date-times and stations, columns contain parameters.")
        optPCodes.Location = New Point(14, 3)
        optPCodes.Name = "optPCodes"
        HelpProvider1.SetShowHelp(optPCodes, True)
        optPCodes.Size = New Size(84, 19)
        optPCodes.TabIndex = 0
        optPCodes.TabStop = True
        optPCodes.Text = "&Parameters"
        optPCodes.UseVisualStyleBackColor = True
        ' 
        ' frmDateTime
        ' 
        AcceptButton = btnOK
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        AutoValidate = AutoValidate.EnablePreventFocusChange
        CancelButton = btnCancel
        ClientSize = New Size(396, 553)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        HelpButton = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmDateTime"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Date-Time Report Options"
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblRegGroup As System.Windows.Forms.Label
    Friend WithEvents cboRegGroup As System.Windows.Forms.ComboBox
    Friend WithEvents optStations As System.Windows.Forms.RadioButton
    Friend WithEvents optPCodes As System.Windows.Forms.RadioButton
    Friend WithEvents chkHighlightEmpty As System.Windows.Forms.CheckBox
    Friend WithEvents chkHighlightExcursions As System.Windows.Forms.CheckBox
    Friend WithEvents lblAggregate As System.Windows.Forms.Label
    Friend WithEvents cboAggregate As System.Windows.Forms.ComboBox
    Friend WithEvents lblDisplay As System.Windows.Forms.Label
    Friend WithEvents cboDisplay As System.Windows.Forms.ComboBox
    Friend WithEvents chkAddRows As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblWtdAvgField As System.Windows.Forms.Label
    Friend WithEvents cboWtdAvgField As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
