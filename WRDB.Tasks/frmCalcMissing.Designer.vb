<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCalcMissing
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalcMissing))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblScanDays = New System.Windows.Forms.Label()
        Me.tblMultReg = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboSta1 = New System.Windows.Forms.ComboBox()
        Me.txtCoef1 = New System.Windows.Forms.TextBox()
        Me.cboSta2 = New System.Windows.Forms.ComboBox()
        Me.txtCoef2 = New System.Windows.Forms.TextBox()
        Me.cboSta3 = New System.Windows.Forms.ComboBox()
        Me.txtCoef3 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboSta4 = New System.Windows.Forms.ComboBox()
        Me.txtCoef4 = New System.Windows.Forms.TextBox()
        Me.cboSta5 = New System.Windows.Forms.ComboBox()
        Me.txtCoef5 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCoef0 = New System.Windows.Forms.TextBox()
        Me.cboMethod = New System.Windows.Forms.ComboBox()
        Me.cboQCodeOut = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tblReg = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtThreshold = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTimestep = New System.Windows.Forms.TextBox()
        Me.lblExtrapBasis = New System.Windows.Forms.Label()
        Me.txtExtrapBasis = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.txtScanDays = New System.Windows.Forms.TextBox()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtStart = New System.Windows.Forms.DateTimePicker()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.dtEnd = New System.Windows.Forms.DateTimePicker()
        Me.chkActivate = New System.Windows.Forms.CheckBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tblMultReg.SuspendLayout()
        Me.tblReg.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCalc, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkActivate, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(426, 496)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnCancel.Location = New System.Drawing.Point(349, 465)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Size = New System.Drawing.Size(75, 29)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "   Cancel   "
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Display the help manual topic associated with this tool.")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(2, 465)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(70, 29)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnHelp.Visible = False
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
        'btnJournal
        '
        Me.btnJournal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnJournal.AutoSize = True
        Me.btnJournal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnJournal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = CType(resources.GetObject("btnJournal.Image"), System.Drawing.Image)
        Me.btnJournal.Location = New System.Drawing.Point(239, 466)
        Me.btnJournal.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(26, 26)
        Me.btnJournal.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'btnCalc
        '
        Me.btnCalc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCalc.AutoSize = True
        Me.btnCalc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCalc.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnCalc, "Click this to begin the calculation")
        Me.btnCalc.Location = New System.Drawing.Point(269, 465)
        Me.btnCalc.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnCalc, True)
        Me.btnCalc.Size = New System.Drawing.Size(76, 29)
        Me.btnCalc.TabIndex = 4
        Me.btnCalc.Text = " &Calculate "
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoScroll = True
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 4)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.lblScanDays, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.tblMultReg, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cboMethod, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboQCodeOut, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.tblReg, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDelete, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtScanDays, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblStart, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 9)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 25)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 12
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(422, 436)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoEllipsis = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 4)
        Me.Label1.Location = New System.Drawing.Point(2, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(418, 33)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label5, 4)
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label5.Location = New System.Drawing.Point(147, 33)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label5.Size = New System.Drawing.Size(128, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Extrapolation Method"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label13, 4)
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label13.Location = New System.Drawing.Point(88, 389)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label13.Size = New System.Drawing.Size(245, 20)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "QCode to Assign to Calculated Missing Data"
        '
        'lblScanDays
        '
        Me.lblScanDays.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblScanDays.AutoSize = True
        Me.lblScanDays.Location = New System.Drawing.Point(2, 315)
        Me.lblScanDays.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblScanDays.Name = "lblScanDays"
        Me.lblScanDays.Size = New System.Drawing.Size(77, 15)
        Me.lblScanDays.TabIndex = 7
        Me.lblScanDays.Text = "Days to S&can:"
        Me.lblScanDays.Visible = False
        '
        'tblMultReg
        '
        Me.tblMultReg.AutoSize = True
        Me.tblMultReg.ColumnCount = 7
        Me.TableLayoutPanel2.SetColumnSpan(Me.tblMultReg, 4)
        Me.tblMultReg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMultReg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666!))
        Me.tblMultReg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666!))
        Me.tblMultReg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666!))
        Me.tblMultReg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666!))
        Me.tblMultReg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666!))
        Me.tblMultReg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666!))
        Me.tblMultReg.Controls.Add(Me.Label2, 0, 1)
        Me.tblMultReg.Controls.Add(Me.Label18, 0, 2)
        Me.tblMultReg.Controls.Add(Me.cboSta1, 1, 1)
        Me.tblMultReg.Controls.Add(Me.txtCoef1, 1, 2)
        Me.tblMultReg.Controls.Add(Me.cboSta2, 2, 1)
        Me.tblMultReg.Controls.Add(Me.txtCoef2, 2, 2)
        Me.tblMultReg.Controls.Add(Me.cboSta3, 3, 1)
        Me.tblMultReg.Controls.Add(Me.txtCoef3, 3, 2)
        Me.tblMultReg.Controls.Add(Me.Label25, 0, 0)
        Me.tblMultReg.Controls.Add(Me.cboSta4, 4, 1)
        Me.tblMultReg.Controls.Add(Me.txtCoef4, 4, 2)
        Me.tblMultReg.Controls.Add(Me.cboSta5, 5, 1)
        Me.tblMultReg.Controls.Add(Me.txtCoef5, 5, 2)
        Me.tblMultReg.Controls.Add(Me.Label17, 6, 1)
        Me.tblMultReg.Controls.Add(Me.txtCoef0, 6, 2)
        Me.tblMultReg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMultReg.Location = New System.Drawing.Point(2, 230)
        Me.tblMultReg.Margin = New System.Windows.Forms.Padding(2)
        Me.tblMultReg.Name = "tblMultReg"
        Me.tblMultReg.RowCount = 3
        Me.tblMultReg.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMultReg.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMultReg.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMultReg.Size = New System.Drawing.Size(418, 77)
        Me.tblMultReg.TabIndex = 6
        Me.tblMultReg.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 27)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "&Station IDs:"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(2, 56)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 15)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Coe&fficients:"
        '
        'cboSta1
        '
        Me.cboSta1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSta1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSta1.FormattingEnabled = True
        Me.cboSta1.Location = New System.Drawing.Point(79, 22)
        Me.cboSta1.Margin = New System.Windows.Forms.Padding(2)
        Me.cboSta1.Name = "cboSta1"
        Me.cboSta1.Size = New System.Drawing.Size(52, 23)
        Me.cboSta1.Sorted = True
        Me.cboSta1.TabIndex = 2
        '
        'txtCoef1
        '
        Me.txtCoef1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtCoef1, "This is the desired mean value of the time series.")
        Me.txtCoef1.Location = New System.Drawing.Point(79, 52)
        Me.txtCoef1.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCoef1.Name = "txtCoef1"
        Me.HelpProvider1.SetShowHelp(Me.txtCoef1, True)
        Me.txtCoef1.Size = New System.Drawing.Size(52, 23)
        Me.txtCoef1.TabIndex = 9
        '
        'cboSta2
        '
        Me.cboSta2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSta2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSta2.FormattingEnabled = True
        Me.cboSta2.Location = New System.Drawing.Point(135, 22)
        Me.cboSta2.Margin = New System.Windows.Forms.Padding(2)
        Me.cboSta2.Name = "cboSta2"
        Me.cboSta2.Size = New System.Drawing.Size(52, 23)
        Me.cboSta2.Sorted = True
        Me.cboSta2.TabIndex = 3
        '
        'txtCoef2
        '
        Me.txtCoef2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtCoef2, "This is the desired standard deviation of the time series.")
        Me.txtCoef2.Location = New System.Drawing.Point(135, 52)
        Me.txtCoef2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCoef2.Name = "txtCoef2"
        Me.HelpProvider1.SetShowHelp(Me.txtCoef2, True)
        Me.txtCoef2.Size = New System.Drawing.Size(52, 23)
        Me.txtCoef2.TabIndex = 10
        '
        'cboSta3
        '
        Me.cboSta3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSta3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSta3.FormattingEnabled = True
        Me.cboSta3.Location = New System.Drawing.Point(191, 22)
        Me.cboSta3.Margin = New System.Windows.Forms.Padding(2)
        Me.cboSta3.Name = "cboSta3"
        Me.cboSta3.Size = New System.Drawing.Size(52, 23)
        Me.cboSta3.Sorted = True
        Me.cboSta3.TabIndex = 4
        '
        'txtCoef3
        '
        Me.txtCoef3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtCoef3, "This is the lag-one autocorrelation coefficient which must range from 0 to 1. The" &
        " larger the value, the greater persistence the synthetic time series will possess" &
        ".")
        Me.txtCoef3.Location = New System.Drawing.Point(191, 52)
        Me.txtCoef3.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCoef3.Name = "txtCoef3"
        Me.HelpProvider1.SetShowHelp(Me.txtCoef3, True)
        Me.txtCoef3.Size = New System.Drawing.Size(52, 23)
        Me.txtCoef3.TabIndex = 11
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label25.AutoSize = True
        Me.tblMultReg.SetColumnSpan(Me.Label25, 7)
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label25.Location = New System.Drawing.Point(115, 0)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label25.Size = New System.Drawing.Size(187, 20)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Multiple Regression Coefficients"
        '
        'cboSta4
        '
        Me.cboSta4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSta4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSta4.FormattingEnabled = True
        Me.cboSta4.Location = New System.Drawing.Point(247, 22)
        Me.cboSta4.Margin = New System.Windows.Forms.Padding(2)
        Me.cboSta4.Name = "cboSta4"
        Me.cboSta4.Size = New System.Drawing.Size(52, 23)
        Me.cboSta4.Sorted = True
        Me.cboSta4.TabIndex = 5
        '
        'txtCoef4
        '
        Me.txtCoef4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoef4.Location = New System.Drawing.Point(247, 52)
        Me.txtCoef4.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCoef4.Name = "txtCoef4"
        Me.txtCoef4.Size = New System.Drawing.Size(52, 23)
        Me.txtCoef4.TabIndex = 12
        '
        'cboSta5
        '
        Me.cboSta5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSta5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSta5.FormattingEnabled = True
        Me.cboSta5.Location = New System.Drawing.Point(303, 22)
        Me.cboSta5.Margin = New System.Windows.Forms.Padding(2)
        Me.cboSta5.Name = "cboSta5"
        Me.cboSta5.Size = New System.Drawing.Size(52, 23)
        Me.cboSta5.Sorted = True
        Me.cboSta5.TabIndex = 6
        '
        'txtCoef5
        '
        Me.txtCoef5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoef5.Location = New System.Drawing.Point(303, 52)
        Me.txtCoef5.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCoef5.Name = "txtCoef5"
        Me.txtCoef5.Size = New System.Drawing.Size(52, 23)
        Me.txtCoef5.TabIndex = 13
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(360, 20)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 30)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "C&onstant:"
        '
        'txtCoef0
        '
        Me.txtCoef0.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoef0.Location = New System.Drawing.Point(359, 52)
        Me.txtCoef0.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCoef0.Name = "txtCoef0"
        Me.txtCoef0.Size = New System.Drawing.Size(57, 23)
        Me.txtCoef0.TabIndex = 14
        '
        'cboMethod
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboMethod, 4)
        Me.cboMethod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMethod.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMethod, "Desired extrapolation method; interpolation of missing data is always linear")
        Me.cboMethod.Items.AddRange(New Object() {"Constant value from mean of recent data", "Linear regression from recent data", "Multiple regression from nearby gages"})
        Me.cboMethod.Location = New System.Drawing.Point(2, 55)
        Me.cboMethod.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMethod.Name = "cboMethod"
        Me.HelpProvider1.SetShowHelp(Me.cboMethod, True)
        Me.cboMethod.Size = New System.Drawing.Size(418, 23)
        Me.cboMethod.TabIndex = 2
        '
        'cboQCodeOut
        '
        Me.cboQCodeOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboQCodeOut, 3)
        Me.cboQCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQCodeOut.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboQCodeOut, "QCode which will be assigned to newly interpolated/extrapolated data where missin" &
        "g data were found")
        Me.cboQCodeOut.Location = New System.Drawing.Point(83, 411)
        Me.cboQCodeOut.Margin = New System.Windows.Forms.Padding(2)
        Me.cboQCodeOut.Name = "cboQCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboQCodeOut, True)
        Me.cboQCodeOut.Size = New System.Drawing.Size(337, 23)
        Me.cboQCodeOut.Sorted = True
        Me.cboQCodeOut.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 415)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 15)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "&QCode:"
        '
        'tblReg
        '
        Me.tblReg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblReg.AutoSize = True
        Me.tblReg.ColumnCount = 2
        Me.TableLayoutPanel2.SetColumnSpan(Me.tblReg, 4)
        Me.tblReg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblReg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblReg.Controls.Add(Me.Label6, 0, 2)
        Me.tblReg.Controls.Add(Me.Label8, 0, 1)
        Me.tblReg.Controls.Add(Me.txtThreshold, 1, 2)
        Me.tblReg.Controls.Add(Me.Label10, 0, 3)
        Me.tblReg.Controls.Add(Me.txtTimestep, 1, 3)
        Me.tblReg.Controls.Add(Me.lblExtrapBasis, 0, 4)
        Me.tblReg.Controls.Add(Me.txtExtrapBasis, 1, 4)
        Me.tblReg.Location = New System.Drawing.Point(2, 82)
        Me.tblReg.Margin = New System.Windows.Forms.Padding(2)
        Me.tblReg.Name = "tblReg"
        Me.tblReg.RowCount = 5
        Me.tblReg.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblReg.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblReg.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblReg.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblReg.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblReg.Size = New System.Drawing.Size(418, 101)
        Me.tblReg.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(2, 26)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 15)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Missing Data &Threshold (hr):"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.tblReg.SetColumnSpan(Me.Label8, 2)
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label8.Location = New System.Drawing.Point(137, 0)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label8.Size = New System.Drawing.Size(144, 20)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Missing Data Parameters"
        '
        'txtThreshold
        '
        Me.txtThreshold.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtThreshold, "Number of hours in gap to define when missing values will be added")
        Me.txtThreshold.Location = New System.Drawing.Point(173, 22)
        Me.txtThreshold.Margin = New System.Windows.Forms.Padding(2)
        Me.txtThreshold.Name = "txtThreshold"
        Me.HelpProvider1.SetShowHelp(Me.txtThreshold, True)
        Me.txtThreshold.Size = New System.Drawing.Size(243, 23)
        Me.txtThreshold.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(2, 53)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(163, 15)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Estimated &Data Timestep (hr):"
        '
        'txtTimestep
        '
        Me.txtTimestep.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtTimestep, "Timestep in hours for interpolated values (will add to last observation before gap)" &
        "")
        Me.txtTimestep.Location = New System.Drawing.Point(173, 49)
        Me.txtTimestep.Margin = New System.Windows.Forms.Padding(2)
        Me.txtTimestep.Name = "txtTimestep"
        Me.HelpProvider1.SetShowHelp(Me.txtTimestep, True)
        Me.txtTimestep.Size = New System.Drawing.Size(243, 23)
        Me.txtTimestep.TabIndex = 4
        '
        'lblExtrapBasis
        '
        Me.lblExtrapBasis.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExtrapBasis.AutoSize = True
        Me.lblExtrapBasis.Location = New System.Drawing.Point(2, 80)
        Me.lblExtrapBasis.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblExtrapBasis.Name = "lblExtrapBasis"
        Me.lblExtrapBasis.Size = New System.Drawing.Size(167, 15)
        Me.lblExtrapBasis.TabIndex = 5
        Me.lblExtrapBasis.Text = "E&xtrapolation Basis Period (hr):"
        '
        'txtExtrapBasis
        '
        Me.txtExtrapBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtExtrapBasis, "Number of hours of last observed data to use for extrapolation")
        Me.txtExtrapBasis.Location = New System.Drawing.Point(173, 76)
        Me.txtExtrapBasis.Margin = New System.Windows.Forms.Padding(2)
        Me.txtExtrapBasis.Name = "txtExtrapBasis"
        Me.HelpProvider1.SetShowHelp(Me.txtExtrapBasis, True)
        Me.txtExtrapBasis.Size = New System.Drawing.Size(243, 23)
        Me.txtExtrapBasis.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label9, 4)
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label9.Location = New System.Drawing.Point(167, 185)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label9.Size = New System.Drawing.Size(87, 20)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Data Checking"
        '
        'chkDelete
        '
        Me.chkDelete.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkDelete, 4)
        Me.HelpProvider1.SetHelpString(Me.chkDelete, "If checked, the table will be scanned and all records in the Date Range having val" &
        "ues outside the Min/Max Limit range in the PCode table will be automatically del" &
        "eted.")
        Me.chkDelete.Location = New System.Drawing.Point(2, 207)
        Me.chkDelete.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDelete.Name = "chkDelete"
        Me.HelpProvider1.SetShowHelp(Me.chkDelete, True)
        Me.chkDelete.Size = New System.Drawing.Size(275, 19)
        Me.chkDelete.TabIndex = 5
        Me.chkDelete.Text = "Delete Values Outside of &PCode Min/Max Limit "
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'txtScanDays
        '
        Me.txtScanDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtScanDays, 3)
        Me.HelpProvider1.SetHelpString(Me.txtScanDays, "Number of prior days to scan for missing data for interpolation and extrapolation" &
        "")
        Me.txtScanDays.Location = New System.Drawing.Point(83, 311)
        Me.txtScanDays.Margin = New System.Windows.Forms.Padding(2)
        Me.txtScanDays.Name = "txtScanDays"
        Me.HelpProvider1.SetShowHelp(Me.txtScanDays, True)
        Me.txtScanDays.Size = New System.Drawing.Size(337, 23)
        Me.txtScanDays.TabIndex = 8
        Me.txtScanDays.Visible = False
        '
        'lblStart
        '
        Me.lblStart.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStart.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblStart, 4)
        Me.lblStart.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblStart.Location = New System.Drawing.Point(175, 336)
        Me.lblStart.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblStart.Size = New System.Drawing.Size(72, 20)
        Me.lblStart.TabIndex = 9
        Me.lblStart.Text = "Date &Range"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel2.SetColumnSpan(Me.TableLayoutPanel3, 4)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.dtStart, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblEnd, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.dtEnd, 2, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 359)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(416, 27)
        Me.TableLayoutPanel3.TabIndex = 10
        '
        'dtStart
        '
        Me.dtStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpString(Me.dtStart, "Date range for interpolation, extrapolation, and data checking")
        Me.dtStart.Location = New System.Drawing.Point(2, 2)
        Me.dtStart.Margin = New System.Windows.Forms.Padding(2)
        Me.dtStart.Name = "dtStart"
        Me.HelpProvider1.SetShowHelp(Me.dtStart, True)
        Me.dtStart.Size = New System.Drawing.Size(187, 23)
        Me.dtStart.TabIndex = 0
        '
        'lblEnd
        '
        Me.lblEnd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(193, 6)
        Me.lblEnd.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblEnd.Size = New System.Drawing.Size(30, 15)
        Me.lblEnd.TabIndex = 1
        Me.lblEnd.Text = "to"
        Me.lblEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtEnd
        '
        Me.dtEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpString(Me.dtEnd, "Date range for interpolation, extrapolation, and data checking")
        Me.dtEnd.Location = New System.Drawing.Point(227, 2)
        Me.dtEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.dtEnd.Name = "dtEnd"
        Me.HelpProvider1.SetShowHelp(Me.dtEnd, True)
        Me.dtEnd.Size = New System.Drawing.Size(187, 23)
        Me.dtEnd.TabIndex = 2
        '
        'chkActivate
        '
        Me.chkActivate.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkActivate, 4)
        Me.chkActivate.ForeColor = System.Drawing.SystemColors.Highlight
        Me.HelpProvider1.SetHelpString(Me.chkActivate, "If checked, the missing data tool will be used to automatically interpolate and ex" &
        "trapolate for missing data")
        Me.chkActivate.Location = New System.Drawing.Point(2, 2)
        Me.chkActivate.Margin = New System.Windows.Forms.Padding(2)
        Me.chkActivate.Name = "chkActivate"
        Me.HelpProvider1.SetShowHelp(Me.chkActivate, True)
        Me.chkActivate.Size = New System.Drawing.Size(271, 19)
        Me.chkActivate.TabIndex = 0
        Me.chkActivate.Text = "&Activate automatic calculation of missing data"
        Me.chkActivate.UseVisualStyleBackColor = True
        Me.chkActivate.Visible = False
        '
        'frmCalcMissing
        '
        Me.AcceptButton = Me.btnCalc
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(438, 508)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(420, 465)
        Me.Name = "frmCalcMissing"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculate Missing Data"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tblMultReg.ResumeLayout(False)
        Me.tblMultReg.PerformLayout()
        Me.tblReg.ResumeLayout(False)
        Me.tblReg.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label7 As Label
    Friend WithEvents txtCoef3 As TextBox
    Friend WithEvents txtCoef2 As TextBox
    Friend WithEvents txtCoef1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents dtEnd As DateTimePicker
    Friend WithEvents dtStart As DateTimePicker
    Friend WithEvents lblStart As Label
    Friend WithEvents lblEnd As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents cboSta1 As ComboBox
    Friend WithEvents cboSta2 As ComboBox
    Friend WithEvents cboSta3 As ComboBox
    Friend WithEvents cboSta4 As ComboBox
    Friend WithEvents cboSta5 As ComboBox
    Friend WithEvents txtCoef4 As TextBox
    Friend WithEvents txtCoef5 As TextBox
    Friend WithEvents txtCoef0 As TextBox
    Friend WithEvents tblMultReg As TableLayoutPanel
    Friend WithEvents Label25 As Label
    Friend WithEvents cboMethod As ComboBox
    Friend WithEvents tblReg As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtThreshold As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtTimestep As TextBox
    Friend WithEvents lblExtrapBasis As Label
    Friend WithEvents txtExtrapBasis As TextBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnJournal As Button
    Friend WithEvents btnCalc As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents chkActivate As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents chkDelete As CheckBox
    Friend WithEvents lblScanDays As Label
    Friend WithEvents txtScanDays As TextBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents cboQCodeOut As ComboBox
    Friend WithEvents Label3 As Label
End Class
