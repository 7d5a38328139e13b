<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmLowFlow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLowFlow))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpInput = New System.Windows.Forms.GroupBox()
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
        Me.grpOutput = New System.Windows.Forms.GroupBox()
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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpInput.SuspendLayout()
        Me.pnlRange.SuspendLayout()
        Me.grpOutput.SuspendLayout()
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
        Me.GroupBox3.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCalc, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(520, 712)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'btnCalc
        '
        Me.btnCalc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCalc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalc.Location = New System.Drawing.Point(3, 3)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(78, 27)
        Me.btnCalc.TabIndex = 0
        Me.btnCalc.Text = "&Next"
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(88, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 27)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(7, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(653, 157)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpInput
        '
        Me.grpInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpInput.BackColor = System.Drawing.Color.Transparent
        Me.grpInput.Controls.Add(Me.pnlRange)
        Me.grpInput.Controls.Add(Me.Label9)
        Me.grpInput.Controls.Add(Me.Label8)
        Me.grpInput.Controls.Add(Me.Label6)
        Me.grpInput.Controls.Add(Me.Label2)
        Me.grpInput.Controls.Add(Me.cboMissingValues)
        Me.grpInput.Controls.Add(Me.cboExtractType)
        Me.grpInput.Controls.Add(Me.cboExtractFor)
        Me.grpInput.Controls.Add(Me.cboNumDays)
        Me.grpInput.Location = New System.Drawing.Point(6, 296)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(654, 195)
        Me.grpInput.TabIndex = 2
        Me.grpInput.TabStop = False
        Me.grpInput.Text = "Analysis Options"
        '
        'pnlRange
        '
        Me.pnlRange.ColumnCount = 4
        Me.pnlRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlRange.Controls.Add(Me.cboLastMonth, 3, 0)
        Me.pnlRange.Controls.Add(Me.Label7, 0, 0)
        Me.pnlRange.Controls.Add(Me.cboFirstMonth, 1, 0)
        Me.pnlRange.Controls.Add(Me.Label14, 2, 0)
        Me.pnlRange.Location = New System.Drawing.Point(24, 85)
        Me.pnlRange.Name = "pnlRange"
        Me.pnlRange.RowCount = 1
        Me.pnlRange.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlRange.Size = New System.Drawing.Size(541, 33)
        Me.pnlRange.TabIndex = 4
        '
        'cboLastMonth
        '
        Me.cboLastMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLastMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLastMonth.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboLastMonth, resources.GetString("cboLastMonth.HelpString"))
        Me.cboLastMonth.Items.AddRange(New Object() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        Me.cboLastMonth.Location = New System.Drawing.Point(386, 6)
        Me.cboLastMonth.Name = "cboLastMonth"
        Me.HelpProvider1.SetShowHelp(Me.cboLastMonth, True)
        Me.cboLastMonth.Size = New System.Drawing.Size(152, 23)
        Me.cboLastMonth.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(196, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "&First and last month to be extracted:"
        '
        'cboFirstMonth
        '
        Me.cboFirstMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFirstMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFirstMonth.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboFirstMonth, "If computing statistics for a range of months, this is the first month to be incl" &
        "uded in the calculation.")
        Me.cboFirstMonth.Items.AddRange(New Object() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        Me.cboFirstMonth.Location = New System.Drawing.Point(205, 6)
        Me.cboFirstMonth.Name = "cboFirstMonth"
        Me.HelpProvider1.SetShowHelp(Me.cboFirstMonth, True)
        Me.cboFirstMonth.Size = New System.Drawing.Size(151, 23)
        Me.cboFirstMonth.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(362, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(18, 15)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "to"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 15)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "&Handling of missing values:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 129)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(151, 15)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "&Type of extremes to extract:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(166, 15)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "&Extract annual series data for..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 15)
        Me.Label2.TabIndex = 0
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
        Me.cboMissingValues.Location = New System.Drawing.Point(202, 157)
        Me.cboMissingValues.Name = "cboMissingValues"
        Me.HelpProvider1.SetShowHelp(Me.cboMissingValues, True)
        Me.cboMissingValues.Size = New System.Drawing.Size(443, 23)
        Me.cboMissingValues.TabIndex = 8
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
        Me.cboExtractType.Location = New System.Drawing.Point(202, 126)
        Me.cboExtractType.Name = "cboExtractType"
        Me.HelpProvider1.SetShowHelp(Me.cboExtractType, True)
        Me.cboExtractType.Size = New System.Drawing.Size(443, 23)
        Me.cboExtractType.TabIndex = 6
        '
        'cboExtractFor
        '
        Me.cboExtractFor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboExtractFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtractFor.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboExtractFor, resources.GetString("cboExtractFor.HelpString"))
        Me.cboExtractFor.Items.AddRange(New Object() {"Calendar Year", "Water Year", "Climatic Year", "January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December", "Range of Months"})
        Me.cboExtractFor.Location = New System.Drawing.Point(203, 54)
        Me.cboExtractFor.Name = "cboExtractFor"
        Me.HelpProvider1.SetShowHelp(Me.cboExtractFor, True)
        Me.cboExtractFor.Size = New System.Drawing.Size(443, 23)
        Me.cboExtractFor.TabIndex = 3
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
        Me.cboNumDays.Location = New System.Drawing.Point(203, 23)
        Me.cboNumDays.Name = "cboNumDays"
        Me.HelpProvider1.SetShowHelp(Me.cboNumDays, True)
        Me.cboNumDays.Size = New System.Drawing.Size(443, 23)
        Me.cboNumDays.TabIndex = 1
        '
        'cboCCodeIn
        '
        Me.cboCCodeIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCodeIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCodeIn.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCodeIn, resources.GetString("cboCCodeIn.HelpString"))
        Me.cboCCodeIn.Location = New System.Drawing.Point(202, 53)
        Me.cboCCodeIn.Name = "cboCCodeIn"
        Me.HelpProvider1.SetShowHelp(Me.cboCCodeIn, True)
        Me.cboCCodeIn.Size = New System.Drawing.Size(443, 23)
        Me.cboCCodeIn.Sorted = True
        Me.cboCCodeIn.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 57)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 15)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "&CCode:"
        '
        'cboPCodeIn
        '
        Me.cboPCodeIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCodeIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeIn.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeIn, resources.GetString("cboPCodeIn.HelpString"))
        Me.cboPCodeIn.Location = New System.Drawing.Point(202, 22)
        Me.cboPCodeIn.Name = "cboPCodeIn"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeIn, True)
        Me.cboPCodeIn.Size = New System.Drawing.Size(443, 23)
        Me.cboPCodeIn.Sorted = True
        Me.cboPCodeIn.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "&PCode:"
        '
        'grpOutput
        '
        Me.grpOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOutput.Controls.Add(Me.cboCCodeOut)
        Me.grpOutput.Controls.Add(Me.cboPCodeOut)
        Me.grpOutput.Controls.Add(Me.Label4)
        Me.grpOutput.Controls.Add(Me.Label3)
        Me.grpOutput.Location = New System.Drawing.Point(6, 498)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Size = New System.Drawing.Size(654, 88)
        Me.grpOutput.TabIndex = 3
        Me.grpOutput.TabStop = False
        Me.grpOutput.Text = "PCode && CCode for Calculated Annual Series"
        '
        'cboCCodeOut
        '
        Me.cboCCodeOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCodeOut.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCodeOut, "All computed values will be assigned this CCode.")
        Me.cboCCodeOut.Location = New System.Drawing.Point(203, 54)
        Me.cboCCodeOut.Name = "cboCCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboCCodeOut, True)
        Me.cboCCodeOut.Size = New System.Drawing.Size(443, 23)
        Me.cboCCodeOut.Sorted = True
        Me.cboCCodeOut.TabIndex = 3
        '
        'cboPCodeOut
        '
        Me.cboPCodeOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeOut.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeOut, "All computed values will be assigned this PCode.")
        Me.cboPCodeOut.Location = New System.Drawing.Point(203, 23)
        Me.cboPCodeOut.Name = "cboPCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeOut, True)
        Me.cboPCodeOut.Size = New System.Drawing.Size(443, 23)
        Me.cboPCodeOut.Sorted = True
        Me.cboPCodeOut.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "PCo&de:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 15)
        Me.Label3.TabIndex = 2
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
        Me.TabControl2.Location = New System.Drawing.Point(3, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.TabControl2, True)
        Me.TabControl2.Size = New System.Drawing.Size(662, 659)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.dgDaily)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(654, 631)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Daily Values"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'dgDaily
        '
        Me.dgDaily.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDaily.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgDaily, resources.GetString("dgDaily.HelpString"))
        Me.dgDaily.Location = New System.Drawing.Point(3, 3)
        Me.dgDaily.Name = "dgDaily"
        Me.HelpProvider1.SetShowHelp(Me.dgDaily, True)
        Me.dgDaily.Size = New System.Drawing.Size(648, 625)
        Me.dgDaily.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.dgDeleted)
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(654, 631)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Deleted Values"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'dgDeleted
        '
        Me.dgDeleted.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDeleted.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgDeleted, resources.GetString("dgDeleted.HelpString"))
        Me.dgDeleted.Location = New System.Drawing.Point(3, 3)
        Me.dgDeleted.Name = "dgDeleted"
        Me.HelpProvider1.SetShowHelp(Me.dgDeleted, True)
        Me.dgDeleted.Size = New System.Drawing.Size(648, 625)
        Me.dgDeleted.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.dgMissing)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(654, 631)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Missing Values"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'dgMissing
        '
        Me.dgMissing.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMissing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgMissing, "Every time there is more than a 24 hours gap between consecutive daily values the" &
        " occurence is included in this grid.")
        Me.dgMissing.Location = New System.Drawing.Point(3, 3)
        Me.dgMissing.Name = "dgMissing"
        Me.HelpProvider1.SetShowHelp(Me.dgMissing, True)
        Me.dgMissing.Size = New System.Drawing.Size(648, 625)
        Me.dgMissing.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.dgAnnual)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(654, 631)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "Annual Series"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'dgAnnual
        '
        Me.dgAnnual.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgAnnual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgAnnual, "After the n-day moving average values are computed, the minimum value from each y" &
        "ear is added to this annual series.")
        Me.dgAnnual.Location = New System.Drawing.Point(3, 3)
        Me.dgAnnual.Name = "dgAnnual"
        Me.HelpProvider1.SetShowHelp(Me.dgAnnual, True)
        Me.dgAnnual.Size = New System.Drawing.Size(648, 625)
        Me.dgAnnual.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.dgPlotting)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(654, 631)
        Me.TabPage6.TabIndex = 4
        Me.TabPage6.Text = "Plotting Probabilities"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'dgPlotting
        '
        Me.dgPlotting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPlotting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgPlotting, resources.GetString("dgPlotting.HelpString"))
        Me.dgPlotting.Location = New System.Drawing.Point(3, 3)
        Me.dgPlotting.Name = "dgPlotting"
        Me.HelpProvider1.SetShowHelp(Me.dgPlotting, True)
        Me.dgPlotting.Size = New System.Drawing.Size(648, 625)
        Me.dgPlotting.TabIndex = 0
        '
        'txtMinDate
        '
        Me.txtMinDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMinDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.txtMinDate, "Enter the starting date from which to select the daily data.")
        Me.txtMinDate.Location = New System.Drawing.Point(3, 5)
        Me.txtMinDate.Mask = "00/00/0000"
        Me.txtMinDate.Name = "txtMinDate"
        Me.HelpProvider1.SetShowHelp(Me.txtMinDate, True)
        Me.txtMinDate.Size = New System.Drawing.Size(163, 23)
        Me.txtMinDate.TabIndex = 0
        Me.txtMinDate.ValidatingType = GetType(Date)
        '
        'txtMaxDate
        '
        Me.txtMaxDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.txtMaxDate, "Enter the ending date from which to select the daily data.")
        Me.txtMaxDate.Location = New System.Drawing.Point(196, 5)
        Me.txtMaxDate.Mask = "00/00/0000"
        Me.txtMaxDate.Name = "txtMaxDate"
        Me.HelpProvider1.SetShowHelp(Me.txtMaxDate, True)
        Me.txtMaxDate.Size = New System.Drawing.Size(164, 23)
        Me.txtMaxDate.TabIndex = 2
        Me.txtMaxDate.ValidatingType = GetType(Date)
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Display the help manual topic associated with this tool.")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(14, 715)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(86, 27)
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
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
        Me.HelpProvider1.SetHelpString(Me.cboTableName, "Select the existing Working table that will receive the newly calculated data. Yo" &
        "u can also create a new Working table by selecting the (New Table) item on the l" &
        "ist.")
        Me.cboTableName.Location = New System.Drawing.Point(203, 22)
        Me.cboTableName.Name = "cboTableName"
        Me.HelpProvider1.SetShowHelp(Me.cboTableName, True)
        Me.cboTableName.Size = New System.Drawing.Size(443, 23)
        Me.cboTableName.Sorted = True
        Me.cboTableName.TabIndex = 1
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnJournal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(485, 714)
        Me.btnJournal.Name = "btnJournal"
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(28, 28)
        Me.btnJournal.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.cboTableName)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 592)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(654, 60)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Send Results To:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 15)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "&Working Table:"
        '
        'TabMain
        '
        Me.TabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabMain.Controls.Add(Me.TabPage1)
        Me.TabMain.Controls.Add(Me.TabPage2)
        Me.TabMain.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabMain.Location = New System.Drawing.Point(14, 14)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(676, 693)
        Me.TabMain.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.grpOutput)
        Me.TabPage1.Controls.Add(Me.grpInput)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(668, 665)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Step 1: Specify Parameters"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Controls.Add(Me.cboPCodeIn)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cboCCodeIn)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 163)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(654, 128)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PCode, CCode and Date Range for Selected Daily Averages"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtMinDate, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMaxDate, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(202, 85)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(363, 33)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(172, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 15)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "to"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 93)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 15)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "&Date Range:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabControl2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(668, 665)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Step 2: Review Results"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'frmLowFlow
        '
        Me.AcceptButton = Me.btnCalc
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(704, 756)
        Me.Controls.Add(Me.btnJournal)
        Me.Controls.Add(Me.TabMain)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(546, 730)
        Me.Name = "frmLowFlow"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculate Annual Series"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        Me.pnlRange.ResumeLayout(False)
        Me.pnlRange.PerformLayout()
        Me.grpOutput.ResumeLayout(False)
        Me.grpOutput.PerformLayout()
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
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnCalc As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents grpInput As GroupBox
    Friend WithEvents cboPCodeIn As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents grpOutput As GroupBox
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
    Friend WithEvents GroupBox3 As GroupBox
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
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents txtMinDate As MaskedTextBox
    Friend WithEvents txtMaxDate As MaskedTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents pnlRange As TableLayoutPanel
    Friend WithEvents Label14 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnJournal As Button
End Class
