<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlMoreCriteria
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.tblCriteria = New System.Windows.Forms.TableLayoutPanel()
        Me.txtWidthMax = New System.Windows.Forms.TextBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblCCode = New System.Windows.Forms.Label()
        Me.cboQCode = New System.Windows.Forms.ComboBox()
        Me.cboSCode = New System.Windows.Forms.ComboBox()
        Me.cboLCode = New System.Windows.Forms.ComboBox()
        Me.cboCCode = New System.Windows.Forms.ComboBox()
        Me.cboStaType = New System.Windows.Forms.ComboBox()
        Me.lblLCode = New System.Windows.Forms.Label()
        Me.lblSCode = New System.Windows.Forms.Label()
        Me.txtWidthMin = New System.Windows.Forms.TextBox()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblQCode = New System.Windows.Forms.Label()
        Me.lblStaType = New System.Windows.Forms.Label()
        Me.lblDepth = New System.Windows.Forms.Label()
        Me.txtDepthMin = New System.Windows.Forms.TextBox()
        Me.txtDepthMax = New System.Windows.Forms.TextBox()
        Me.txtDateMin = New System.Windows.Forms.TextBox()
        Me.txtDateMax = New System.Windows.Forms.TextBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tblCriteria.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblCriteria
        '
        Me.tblCriteria.AutoSize = True
        Me.tblCriteria.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblCriteria.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.tblCriteria.ColumnCount = 12
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.586551!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.586551!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.3910995!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.3910995!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.3910995!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.3910995!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.252498!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.252498!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.252498!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.252498!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.252498!))
        Me.tblCriteria.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblCriteria.Controls.Add(Me.txtWidthMax, 5, 1)
        Me.tblCriteria.Controls.Add(Me.lblDate, 0, 0)
        Me.tblCriteria.Controls.Add(Me.lblCCode, 6, 0)
        Me.tblCriteria.Controls.Add(Me.cboQCode, 9, 1)
        Me.tblCriteria.Controls.Add(Me.cboSCode, 8, 1)
        Me.tblCriteria.Controls.Add(Me.cboLCode, 7, 1)
        Me.tblCriteria.Controls.Add(Me.cboCCode, 6, 1)
        Me.tblCriteria.Controls.Add(Me.cboStaType, 10, 1)
        Me.tblCriteria.Controls.Add(Me.lblLCode, 7, 0)
        Me.tblCriteria.Controls.Add(Me.lblSCode, 8, 0)
        Me.tblCriteria.Controls.Add(Me.txtWidthMin, 4, 1)
        Me.tblCriteria.Controls.Add(Me.lblWidth, 4, 0)
        Me.tblCriteria.Controls.Add(Me.lblQCode, 9, 0)
        Me.tblCriteria.Controls.Add(Me.lblStaType, 10, 0)
        Me.tblCriteria.Controls.Add(Me.lblDepth, 2, 0)
        Me.tblCriteria.Controls.Add(Me.txtDepthMin, 2, 1)
        Me.tblCriteria.Controls.Add(Me.txtDepthMax, 3, 1)
        Me.tblCriteria.Controls.Add(Me.txtDateMin, 0, 1)
        Me.tblCriteria.Controls.Add(Me.txtDateMax, 1, 1)
        Me.tblCriteria.Controls.Add(Me.btnReset, 11, 1)
        Me.tblCriteria.Controls.Add(Me.btnApply, 11, 0)
        Me.tblCriteria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblCriteria.Location = New System.Drawing.Point(0, 0)
        Me.tblCriteria.Margin = New System.Windows.Forms.Padding(0)
        Me.tblCriteria.Name = "tblCriteria"
        Me.tblCriteria.RowCount = 2
        Me.tblCriteria.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblCriteria.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblCriteria.Size = New System.Drawing.Size(1766, 63)
        Me.tblCriteria.TabIndex = 0
        '
        'txtWidthMax
        '
        Me.txtWidthMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWidthMax.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtWidthMax.Location = New System.Drawing.Point(572, 34)
        Me.txtWidthMax.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWidthMax.Name = "txtWidthMax"
        Me.txtWidthMax.Size = New System.Drawing.Size(84, 25)
        Me.txtWidthMax.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtWidthMax, "Enter the range of widths to display (empty entry means no boundary)")
        '
        'lblDate
        '
        Me.lblDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDate.AutoEllipsis = True
        Me.lblDate.AutoSize = True
        Me.tblCriteria.SetColumnSpan(Me.lblDate, 2)
        Me.lblDate.Font = New System.Drawing.Font("Segoe UI", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.lblDate.Location = New System.Drawing.Point(4, 5)
        Me.lblDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(284, 19)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "&Dates:"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDate, "Enter the range of dates to display (from beginning of first date to end of last" &
        " date)")
        '
        'lblCCode
        '
        Me.lblCCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCCode.AutoEllipsis = True
        Me.lblCCode.AutoSize = True
        Me.lblCCode.Font = New System.Drawing.Font("Segoe UI", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.lblCCode.Location = New System.Drawing.Point(736, 5)
        Me.lblCCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCCode.Name = "lblCCode"
        Me.lblCCode.Size = New System.Drawing.Size(57, 19)
        Me.lblCCode.TabIndex = 9
        Me.lblCCode.Text = "&CCode:"
        Me.lblCCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCCode, "Select Compositing Code to display")
        '
        'cboQCode
        '
        Me.cboQCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboQCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboQCode.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.cboQCode.FormattingEnabled = True
        Me.cboQCode.Location = New System.Drawing.Point(1291, 34)
        Me.cboQCode.Margin = New System.Windows.Forms.Padding(4)
        Me.cboQCode.Name = "cboQCode"
        Me.cboQCode.Size = New System.Drawing.Size(201, 25)
        Me.cboQCode.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.cboQCode, "Select Quality Code to display")
        '
        'cboSCode
        '
        Me.cboSCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSCode.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.cboSCode.FormattingEnabled = True
        Me.cboSCode.Location = New System.Drawing.Point(1082, 34)
        Me.cboSCode.Margin = New System.Windows.Forms.Padding(4)
        Me.cboSCode.Name = "cboSCode"
        Me.cboSCode.Size = New System.Drawing.Size(201, 25)
        Me.cboSCode.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.cboSCode, "Select Statistic Code to display")
        '
        'cboLCode
        '
        Me.cboLCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboLCode.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.cboLCode.FormattingEnabled = True
        Me.cboLCode.Location = New System.Drawing.Point(873, 34)
        Me.cboLCode.Margin = New System.Windows.Forms.Padding(4)
        Me.cboLCode.Name = "cboLCode"
        Me.cboLCode.Size = New System.Drawing.Size(201, 25)
        Me.cboLCode.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cboLCode, "Select Location Code to display")
        '
        'cboCCode
        '
        Me.cboCCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCCode.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.cboCCode.FormattingEnabled = True
        Me.cboCCode.Location = New System.Drawing.Point(664, 34)
        Me.cboCCode.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCCode.Name = "cboCCode"
        Me.cboCCode.Size = New System.Drawing.Size(201, 25)
        Me.cboCCode.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cboCCode, "Select Compositing Code to display")
        '
        'cboStaType
        '
        Me.cboStaType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStaType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboStaType.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.cboStaType.FormattingEnabled = True
        Me.cboStaType.Location = New System.Drawing.Point(1500, 34)
        Me.cboStaType.Margin = New System.Windows.Forms.Padding(4)
        Me.cboStaType.Name = "cboStaType"
        Me.cboStaType.Size = New System.Drawing.Size(201, 25)
        Me.cboStaType.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cboStaType, "Select Station Type to display")
        '
        'lblLCode
        '
        Me.lblLCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLCode.AutoEllipsis = True
        Me.lblLCode.AutoSize = True
        Me.lblLCode.Font = New System.Drawing.Font("Segoe UI", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.lblLCode.Location = New System.Drawing.Point(946, 5)
        Me.lblLCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLCode.Name = "lblLCode"
        Me.lblLCode.Size = New System.Drawing.Size(55, 19)
        Me.lblLCode.TabIndex = 11
        Me.lblLCode.Text = "&LCode:"
        Me.lblLCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblLCode, "Select Location Code to display")
        '
        'lblSCode
        '
        Me.lblSCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSCode.AutoEllipsis = True
        Me.lblSCode.AutoSize = True
        Me.lblSCode.Font = New System.Drawing.Font("Segoe UI", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.lblSCode.Location = New System.Drawing.Point(1154, 5)
        Me.lblSCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSCode.Name = "lblSCode"
        Me.lblSCode.Size = New System.Drawing.Size(56, 19)
        Me.lblSCode.TabIndex = 13
        Me.lblSCode.Text = "&SCode:"
        Me.lblSCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSCode, "Select Statistic Code to display")
        '
        'txtWidthMin
        '
        Me.txtWidthMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWidthMin.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtWidthMin.Location = New System.Drawing.Point(480, 34)
        Me.txtWidthMin.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWidthMin.Name = "txtWidthMin"
        Me.txtWidthMin.Size = New System.Drawing.Size(84, 25)
        Me.txtWidthMin.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtWidthMin, "Enter the range of widths to display (empty entry means no boundary)")
        '
        'lblWidth
        '
        Me.lblWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWidth.AutoEllipsis = True
        Me.lblWidth.AutoSize = True
        Me.tblCriteria.SetColumnSpan(Me.lblWidth, 2)
        Me.lblWidth.Font = New System.Drawing.Font("Segoe UI", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.lblWidth.Location = New System.Drawing.Point(480, 5)
        Me.lblWidth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(176, 19)
        Me.lblWidth.TabIndex = 6
        Me.lblWidth.Text = "&Widths:"
        Me.lblWidth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblWidth, "Enter the range of widths to display (empty entry means no boundary)")
        '
        'lblQCode
        '
        Me.lblQCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblQCode.AutoEllipsis = True
        Me.lblQCode.AutoSize = True
        Me.lblQCode.Font = New System.Drawing.Font("Segoe UI", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.lblQCode.Location = New System.Drawing.Point(1362, 5)
        Me.lblQCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQCode.Name = "lblQCode"
        Me.lblQCode.Size = New System.Drawing.Size(59, 19)
        Me.lblQCode.TabIndex = 15
        Me.lblQCode.Text = "&QCode:"
        Me.lblQCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblQCode, "Select Quality Code to display")
        '
        'lblStaType
        '
        Me.lblStaType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStaType.AutoEllipsis = True
        Me.lblStaType.AutoSize = True
        Me.lblStaType.Font = New System.Drawing.Font("Segoe UI", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.lblStaType.Location = New System.Drawing.Point(1565, 5)
        Me.lblStaType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStaType.Name = "lblStaType"
        Me.lblStaType.Size = New System.Drawing.Size(70, 19)
        Me.lblStaType.TabIndex = 17
        Me.lblStaType.Text = "Sta &Type:"
        Me.lblStaType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblStaType, "Select Station Type to display")
        '
        'lblDepth
        '
        Me.lblDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDepth.AutoEllipsis = True
        Me.lblDepth.AutoSize = True
        Me.tblCriteria.SetColumnSpan(Me.lblDepth, 2)
        Me.lblDepth.Font = New System.Drawing.Font("Segoe UI", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.lblDepth.Location = New System.Drawing.Point(296, 5)
        Me.lblDepth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDepth.Name = "lblDepth"
        Me.lblDepth.Size = New System.Drawing.Size(176, 19)
        Me.lblDepth.TabIndex = 3
        Me.lblDepth.Text = "D&epths:"
        Me.lblDepth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDepth, "Enter the range of depths to display (empty entry means no boundary)")
        '
        'txtDepthMin
        '
        Me.txtDepthMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepthMin.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtDepthMin.Location = New System.Drawing.Point(296, 34)
        Me.txtDepthMin.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDepthMin.Name = "txtDepthMin"
        Me.txtDepthMin.Size = New System.Drawing.Size(84, 25)
        Me.txtDepthMin.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtDepthMin, "Enter the range of depths to display (empty entry means no boundary)")
        '
        'txtDepthMax
        '
        Me.txtDepthMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepthMax.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtDepthMax.Location = New System.Drawing.Point(388, 34)
        Me.txtDepthMax.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDepthMax.Name = "txtDepthMax"
        Me.txtDepthMax.Size = New System.Drawing.Size(84, 25)
        Me.txtDepthMax.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtDepthMax, "Enter the range of depths to display (empty entry means no boundary)")
        '
        'txtDateMin
        '
        Me.txtDateMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDateMin.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtDateMin.Location = New System.Drawing.Point(4, 34)
        Me.txtDateMin.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDateMin.Name = "txtDateMin"
        Me.txtDateMin.Size = New System.Drawing.Size(138, 25)
        Me.txtDateMin.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDateMin, "Enter the range of dates to display")
        '
        'txtDateMax
        '
        Me.txtDateMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDateMax.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtDateMax.Location = New System.Drawing.Point(150, 34)
        Me.txtDateMax.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDateMax.Name = "txtDateMax"
        Me.txtDateMax.Size = New System.Drawing.Size(138, 25)
        Me.txtDateMax.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtDateMax, "Enter the range of dates to display")
        '
        'btnReset
        '
        Me.btnReset.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnReset.AutoSize = True
        Me.btnReset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnReset.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.btnReset.Enabled = False
        Me.btnReset.Location = New System.Drawing.Point(1706, 31)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(0)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(59, 30)
        Me.btnReset.TabIndex = 20
        Me.btnReset.Text = "&Reset "
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnApply.AutoSize = True
        Me.btnApply.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(1706, 0)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(0)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(58, 30)
        Me.btnApply.TabIndex = 19
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'ctlMoreCriteria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.tblCriteria)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctlMoreCriteria"
        Me.Size = New System.Drawing.Size(1766, 63)
        Me.tblCriteria.ResumeLayout(False)
        Me.tblCriteria.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tblCriteria As TableLayoutPanel
    Friend WithEvents txtWidthMax As TextBox
    Friend WithEvents lblDate As Label
    Friend WithEvents lblCCode As Label
    Friend WithEvents cboQCode As ComboBox
    Friend WithEvents cboSCode As ComboBox
    Friend WithEvents cboLCode As ComboBox
    Friend WithEvents cboCCode As ComboBox
    Friend WithEvents cboStaType As ComboBox
    Friend WithEvents lblLCode As Label
    Friend WithEvents lblSCode As Label
    Friend WithEvents txtWidthMin As TextBox
    Friend WithEvents lblWidth As Label
    Friend WithEvents lblQCode As Label
    Friend WithEvents lblStaType As Label
    Friend WithEvents lblDepth As Label
    Friend WithEvents txtDepthMin As TextBox
    Friend WithEvents txtDepthMax As TextBox
    Friend WithEvents txtDateMin As TextBox
    Friend WithEvents txtDateMax As TextBox
    Friend WithEvents btnReset As Button
    Friend WithEvents btnApply As Button
    Friend WithEvents ToolTip1 As ToolTip
End Class
