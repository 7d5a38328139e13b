<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCalcFlow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalcFlow))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlRange = New System.Windows.Forms.TableLayoutPanel()
        Me.cboLastMonth = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboFirstMonth = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboMissingValues = New System.Windows.Forms.ComboBox()
        Me.cboExtractType = New System.Windows.Forms.ComboBox()
        Me.cboExtractFor = New System.Windows.Forms.ComboBox()
        Me.cboNumDays = New System.Windows.Forms.ComboBox()
        Me.cboCCodeIn = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboPCodeIn = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboCCodeOut = New System.Windows.Forms.ComboBox()
        Me.cboPCodeOut = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.dgDaily = New System.Windows.Forms.DataGridView()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.dgDeleted = New System.Windows.Forms.DataGridView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.dgMissing = New System.Windows.Forms.DataGridView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.dgAnnual = New System.Windows.Forms.DataGridView()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.dgPlotting = New System.Windows.Forms.DataGridView()
        Me.txtMinDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtMaxDate = New System.Windows.Forms.MaskedTextBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cboTableName = New System.Windows.Forms.ComboBox()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlRange.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.dgDaily, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.dgDeleted, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.dgMissing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.dgAnnual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.dgPlotting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(-25, 512)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(136, 26)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'btnCalc
        '
        Me.btnCalc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCalc.AutoSize = True
        Me.btnCalc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCalc.Location = New System.Drawing.Point(262, 510)
        Me.btnCalc.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCalc.Size = New System.Drawing.Size(69, 29)
        Me.btnCalc.TabIndex = 3
        Me.btnCalc.Text = "    &Next    "
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(335, 510)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Size = New System.Drawing.Size(75, 29)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "   Cancel   "
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoEllipsis = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Location = New System.Drawing.Point(2, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(392, 87)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlRange
        '
        Me.pnlRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRange.AutoSize = True
        Me.pnlRange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRange.ColumnCount = 4
        Me.TableLayoutPanel4.SetColumnSpan(Me.pnlRange, 2)
        Me.pnlRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.pnlRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlRange.Controls.Add(Me.cboLastMonth, 3, 0)
        Me.pnlRange.Controls.Add(Me.Label7, 0, 0)
        Me.pnlRange.Controls.Add(Me.cboFirstMonth, 1, 0)
        Me.pnlRange.Controls.Add(Me.Label14, 2, 0)
        Me.pnlRange.Location = New System.Drawing.Point(2, 268)
        Me.pnlRange.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlRange.Name = "pnlRange"
        Me.pnlRange.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.pnlRange.RowCount = 1
        Me.pnlRange.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlRange.Size = New System.Drawing.Size(392, 27)
        Me.pnlRange.TabIndex = 13
        '
        'cboLastMonth
        '
        Me.cboLastMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLastMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLastMonth.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboLastMonth, resources.GetString("cboLastMonth.HelpString"))
        Me.cboLastMonth.Items.AddRange(New Object() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        Me.cboLastMonth.Location = New System.Drawing.Point(299, 2)
        Me.cboLastMonth.Margin = New System.Windows.Forms.Padding(2)
        Me.cboLastMonth.Name = "cboLastMonth"
        Me.HelpProvider1.SetShowHelp(Me.cboLastMonth, True)
        Me.cboLastMonth.Size = New System.Drawing.Size(91, 23)
        Me.cboLastMonth.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 6)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(157, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "&First && last month to extract:"
        '
        'cboFirstMonth
        '
        Me.cboFirstMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFirstMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFirstMonth.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboFirstMonth, "If computing statistics for a range of months, this is the first month to be inclu" &
                "ded in the calculation.")
        Me.cboFirstMonth.Items.AddRange(New Object() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        Me.cboFirstMonth.Location = New System.Drawing.Point(171, 2)
        Me.cboFirstMonth.Margin = New System.Windows.Forms.Padding(2)
        Me.cboFirstMonth.Name = "cboFirstMonth"
        Me.HelpProvider1.SetShowHelp(Me.cboFirstMonth, True)
        Me.cboFirstMonth.Size = New System.Drawing.Size(90, 23)
        Me.cboFirstMonth.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(265, 6)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Size = New System.Drawing.Size(30, 15)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "to"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 330)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 15)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "&Handling of missing values:"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(2, 303)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(151, 15)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "&Type of extremes to extract:"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(2, 245)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(166, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "&Extract annual series data for..."
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 218)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Days in &averaging period:"
        '
        'cboMissingValues
        '
        Me.cboMissingValues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMissingValues.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMissingValues.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMissingValues, resources.GetString("cboMissingValues.HelpString"))
        Me.cboMissingValues.Items.AddRange(New Object() {"Fill with average of values before and after", "Ignore missing values"})
        Me.cboMissingValues.Location = New System.Drawing.Point(172, 326)
        Me.cboMissingValues.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMissingValues.Name = "cboMissingValues"
        Me.HelpProvider1.SetShowHelp(Me.cboMissingValues, True)
        Me.cboMissingValues.Size = New System.Drawing.Size(222, 23)
        Me.cboMissingValues.TabIndex = 17
        '
        'cboExtractType
        '
        Me.cboExtractType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboExtractType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtractType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboExtractType, "Select whether the annual minima or maxima are extracted to form the annual serie" &
                "s.")
        Me.cboExtractType.Items.AddRange(New Object() {"Minima", "Maxima"})
        Me.cboExtractType.Location = New System.Drawing.Point(172, 299)
        Me.cboExtractType.Margin = New System.Windows.Forms.Padding(2)
        Me.cboExtractType.Name = "cboExtractType"
        Me.HelpProvider1.SetShowHelp(Me.cboExtractType, True)
        Me.cboExtractType.Size = New System.Drawing.Size(222, 23)
        Me.cboExtractType.TabIndex = 15
        '
        'cboExtractFor
        '
        Me.cboExtractFor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboExtractFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtractFor.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboExtractFor, resources.GetString("cboExtractFor.HelpString"))
        Me.cboExtractFor.Items.AddRange(New Object() {"Calendar Year", "Water Year", "Climatic Year", "January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December", "Range of Months"})
        Me.cboExtractFor.Location = New System.Drawing.Point(172, 241)
        Me.cboExtractFor.Margin = New System.Windows.Forms.Padding(2)
        Me.cboExtractFor.Name = "cboExtractFor"
        Me.HelpProvider1.SetShowHelp(Me.cboExtractFor, True)
        Me.cboExtractFor.Size = New System.Drawing.Size(222, 23)
        Me.cboExtractFor.TabIndex = 12
        '
        'cboNumDays
        '
        Me.cboNumDays.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNumDays.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumDays.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboNumDays, "The length in days of the period used to compute moving averages (usually 7 for lo" &
                "w-flow calculations and 1 for peak flow calculations)")
        Me.cboNumDays.Items.AddRange(New Object() {"1", "3", "7", "10", "14", "30", "60", "90", "120", "183", "365"})
        Me.cboNumDays.Location = New System.Drawing.Point(172, 214)
        Me.cboNumDays.Margin = New System.Windows.Forms.Padding(2)
        Me.cboNumDays.Name = "cboNumDays"
        Me.HelpProvider1.SetShowHelp(Me.cboNumDays, True)
        Me.cboNumDays.Size = New System.Drawing.Size(222, 23)
        Me.cboNumDays.TabIndex = 10
        '
        'cboCCodeIn
        '
        Me.cboCCodeIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCodeIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCodeIn.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCodeIn, resources.GetString("cboCCodeIn.HelpString"))
        Me.cboCCodeIn.Location = New System.Drawing.Point(172, 136)
        Me.cboCCodeIn.Margin = New System.Windows.Forms.Padding(2)
        Me.cboCCodeIn.Name = "cboCCodeIn"
        Me.HelpProvider1.SetShowHelp(Me.cboCCodeIn, True)
        Me.cboCCodeIn.Size = New System.Drawing.Size(222, 23)
        Me.cboCCodeIn.Sorted = True
        Me.cboCCodeIn.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(2, 140)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 15)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "&CCode:"
        '
        'cboPCodeIn
        '
        Me.cboPCodeIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCodeIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeIn.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeIn, resources.GetString("cboPCodeIn.HelpString"))
        Me.cboPCodeIn.Location = New System.Drawing.Point(172, 109)
        Me.cboPCodeIn.Margin = New System.Windows.Forms.Padding(2)
        Me.cboPCodeIn.Name = "cboPCodeIn"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeIn, True)
        Me.cboPCodeIn.Size = New System.Drawing.Size(222, 23)
        Me.cboPCodeIn.Sorted = True
        Me.cboPCodeIn.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 113)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 15)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "&PCode:"
        '
        'cboCCodeOut
        '
        Me.cboCCodeOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCodeOut.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCodeOut, "All computed values will be assigned this CCode.")
        Me.cboCCodeOut.Location = New System.Drawing.Point(172, 400)
        Me.cboCCodeOut.Margin = New System.Windows.Forms.Padding(2)
        Me.cboCCodeOut.Name = "cboCCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboCCodeOut, True)
        Me.cboCCodeOut.Size = New System.Drawing.Size(222, 23)
        Me.cboCCodeOut.Sorted = True
        Me.cboCCodeOut.TabIndex = 22
        '
        'cboPCodeOut
        '
        Me.cboPCodeOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeOut.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeOut, "All computed values will be assigned this PCode.")
        Me.cboPCodeOut.Location = New System.Drawing.Point(172, 373)
        Me.cboPCodeOut.Margin = New System.Windows.Forms.Padding(2)
        Me.cboPCodeOut.Name = "cboPCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeOut, True)
        Me.cboPCodeOut.Size = New System.Drawing.Size(222, 23)
        Me.cboPCodeOut.Sorted = True
        Me.cboPCodeOut.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 377)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 15)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "PCo&de:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 404)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 15)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "CC&ode:"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.TabControl2, "")
        Me.TabControl2.Location = New System.Drawing.Point(2, 2)
        Me.TabControl2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.TabControl2, True)
        Me.TabControl2.Size = New System.Drawing.Size(396, 472)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.dgDaily)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage4.Size = New System.Drawing.Size(388, 444)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Daily Values"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'dgDaily
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDaily.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgDaily.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgDaily.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgDaily.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgDaily, resources.GetString("dgDaily.HelpString"))
        Me.dgDaily.Location = New System.Drawing.Point(2, 2)
        Me.dgDaily.Margin = New System.Windows.Forms.Padding(2)
        Me.dgDaily.Name = "dgDaily"
        Me.dgDaily.RowHeadersWidth = 72
        Me.HelpProvider1.SetShowHelp(Me.dgDaily, True)
        Me.dgDaily.Size = New System.Drawing.Size(384, 440)
        Me.dgDaily.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.dgDeleted)
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage7.Size = New System.Drawing.Size(386, 447)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Deleted Values"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'dgDeleted
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDeleted.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgDeleted.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgDeleted.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgDeleted.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgDeleted, resources.GetString("dgDeleted.HelpString"))
        Me.dgDeleted.Location = New System.Drawing.Point(2, 2)
        Me.dgDeleted.Margin = New System.Windows.Forms.Padding(2)
        Me.dgDeleted.Name = "dgDeleted"
        Me.dgDeleted.RowHeadersWidth = 72
        Me.HelpProvider1.SetShowHelp(Me.dgDeleted, True)
        Me.dgDeleted.Size = New System.Drawing.Size(382, 443)
        Me.dgDeleted.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.dgMissing)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Size = New System.Drawing.Size(386, 447)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Missing Values"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'dgMissing
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMissing.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgMissing.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgMissing.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgMissing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgMissing, "Every time there is more than a 24 hours gap between consecutive daily values the" &
                " occurence is included in this grid.")
        Me.dgMissing.Location = New System.Drawing.Point(2, 2)
        Me.dgMissing.Margin = New System.Windows.Forms.Padding(2)
        Me.dgMissing.Name = "dgMissing"
        Me.dgMissing.RowHeadersWidth = 72
        Me.HelpProvider1.SetShowHelp(Me.dgMissing, True)
        Me.dgMissing.Size = New System.Drawing.Size(382, 443)
        Me.dgMissing.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.dgAnnual)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage5.Size = New System.Drawing.Size(386, 447)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "Annual Series"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'dgAnnual
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAnnual.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgAnnual.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgAnnual.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgAnnual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgAnnual, "After the n-day moving average values are computed, the minimum value from each ye" &
                "ar is added to this annual series.")
        Me.dgAnnual.Location = New System.Drawing.Point(2, 2)
        Me.dgAnnual.Margin = New System.Windows.Forms.Padding(2)
        Me.dgAnnual.Name = "dgAnnual"
        Me.dgAnnual.RowHeadersWidth = 72
        Me.HelpProvider1.SetShowHelp(Me.dgAnnual, True)
        Me.dgAnnual.Size = New System.Drawing.Size(382, 443)
        Me.dgAnnual.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.dgPlotting)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage6.Size = New System.Drawing.Size(386, 447)
        Me.TabPage6.TabIndex = 4
        Me.TabPage6.Text = "Plotting Probabilities"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'dgPlotting
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPlotting.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgPlotting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgPlotting.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgPlotting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgPlotting, resources.GetString("dgPlotting.HelpString"))
        Me.dgPlotting.Location = New System.Drawing.Point(2, 2)
        Me.dgPlotting.Margin = New System.Windows.Forms.Padding(2)
        Me.dgPlotting.Name = "dgPlotting"
        Me.dgPlotting.RowHeadersWidth = 72
        Me.HelpProvider1.SetShowHelp(Me.dgPlotting, True)
        Me.dgPlotting.Size = New System.Drawing.Size(382, 443)
        Me.dgPlotting.TabIndex = 0
        '
        'txtMinDate
        '
        Me.txtMinDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMinDate.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.txtMinDate, "Enter the starting date from which to select the daily data.")
        Me.txtMinDate.Location = New System.Drawing.Point(2, 2)
        Me.txtMinDate.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMinDate.Mask = "00/00/0000"
        Me.txtMinDate.Name = "txtMinDate"
        Me.HelpProvider1.SetShowHelp(Me.txtMinDate, True)
        Me.txtMinDate.Size = New System.Drawing.Size(90, 23)
        Me.txtMinDate.TabIndex = 0
        Me.txtMinDate.ValidatingType = GetType(Date)
        '
        'txtMaxDate
        '
        Me.txtMaxDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxDate.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.txtMaxDate, "Enter the ending date from which to select the daily data.")
        Me.txtMaxDate.Location = New System.Drawing.Point(130, 2)
        Me.txtMaxDate.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMaxDate.Mask = "00/00/0000"
        Me.txtMaxDate.Name = "txtMaxDate"
        Me.HelpProvider1.SetShowHelp(Me.txtMaxDate, True)
        Me.txtMaxDate.Size = New System.Drawing.Size(90, 23)
        Me.txtMaxDate.TabIndex = 2
        Me.txtMaxDate.ValidatingType = GetType(Date)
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
        Me.btnHelp.Location = New System.Drawing.Point(2, 510)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(70, 29)
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.UseVisualStyleBackColor = True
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
        'cboTableName
        '
        Me.cboTableName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableName.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableName, "Select the existing Working table that will receive the newly calculated data. You" &
                " can also create a new Working table by selecting the (New Table) item on the li" &
                "st.")
        Me.cboTableName.Location = New System.Drawing.Point(172, 447)
        Me.cboTableName.Margin = New System.Windows.Forms.Padding(2)
        Me.cboTableName.Name = "cboTableName"
        Me.HelpProvider1.SetShowHelp(Me.cboTableName, True)
        Me.cboTableName.Size = New System.Drawing.Size(222, 23)
        Me.cboTableName.Sorted = True
        Me.cboTableName.TabIndex = 25
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnJournal.AutoSize = True
        Me.btnJournal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnJournal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(232, 511)
        Me.btnJournal.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(26, 26)
        Me.btnJournal.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(2, 451)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 15)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "&Working Table:"
        '
        'TabMain
        '
        Me.TabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.SetColumnSpan(Me.TabMain, 4)
        Me.TabMain.Controls.Add(Me.TabPage1)
        Me.TabMain.Controls.Add(Me.TabPage2)
        Me.TabMain.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TabMain.Location = New System.Drawing.Point(2, 2)
        Me.TabMain.Margin = New System.Windows.Forms.Padding(2)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(408, 504)
        Me.TabMain.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(400, 476)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Step 1: Specify Parameters"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.cboTableName, 1, 15)
        Me.TableLayoutPanel4.Controls.Add(Me.cboCCodeOut, 1, 13)
        Me.TableLayoutPanel4.Controls.Add(Me.Label11, 0, 15)
        Me.TableLayoutPanel4.Controls.Add(Me.cboMissingValues, 1, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 13)
        Me.TableLayoutPanel4.Controls.Add(Me.cboPCodeOut, 1, 12)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9, 0, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 12)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8, 0, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.cboExtractType, 1, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label15, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label12, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cboExtractFor, 1, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.cboCCodeIn, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label10, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.cboNumDays, 1, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.cboPCodeIn, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label16, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.Label17, 0, 11)
        Me.TableLayoutPanel4.Controls.Add(Me.Label18, 0, 14)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlRange, 0, 8)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 16
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(396, 472)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtMinDate, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMaxDate, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(172, 163)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(222, 27)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label13.Location = New System.Drawing.Point(96, 6)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Size = New System.Drawing.Size(30, 15)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "to"
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label15.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label15, 2)
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
        Me.Label15.Location = New System.Drawing.Point(32, 87)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label15.Size = New System.Drawing.Size(331, 20)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "PCode, CCode and Date Range for Selected Daily Averages"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(2, 169)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 15)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "&Date Range:"
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label16.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label16, 2)
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
        Me.Label16.Location = New System.Drawing.Point(150, 192)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label16.Size = New System.Drawing.Size(96, 20)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Analysis Options"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label17, 2)
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
        Me.Label17.Location = New System.Drawing.Point(72, 351)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label17.Size = New System.Drawing.Size(251, 20)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "PCode && CCode for Calculated Annual Series"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label18.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label18, 2)
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
        Me.Label18.Location = New System.Drawing.Point(151, 425)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label18.Size = New System.Drawing.Size(94, 20)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "Send Results To"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabControl2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(400, 476)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Step 2: Review Results"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.btnCancel, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnCalc, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TabMain, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnJournal, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnHelp, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(412, 541)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'frmCalcFlow
        '
        Me.AcceptButton = Me.btnCalc
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(424, 553)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(440, 500)
        Me.Name = "frmCalcFlow"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Calculate Annual Series"
        Me.pnlRange.ResumeLayout(False)
        Me.pnlRange.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.dgDaily, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.dgDeleted, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.dgMissing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.dgAnnual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.dgPlotting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnCalc As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents cboPCodeIn As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cboCCodeOut As ComboBox
    Friend WithEvents cboPCodeOut As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cboNumDays As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cboExtractFor As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents cboLastMonth As ComboBox
    Friend WithEvents cboFirstMonth As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents cboMissingValues As ComboBox
    Friend WithEvents cboExtractType As ComboBox
    Friend WithEvents cboCCodeIn As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents btnHelp As Button
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents cboTableName As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TabMain As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents dgDaily As DataGridView
    Friend WithEvents dgMissing As DataGridView
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents dgAnnual As DataGridView
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents dgPlotting As DataGridView
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents dgDeleted As DataGridView
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents txtMinDate As MaskedTextBox
    Friend WithEvents txtMaxDate As MaskedTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents pnlRange As TableLayoutPanel
    Friend WithEvents Label14 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnJournal As Button
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
End Class
