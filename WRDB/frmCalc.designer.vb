<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalc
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalc))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpInput = New System.Windows.Forms.GroupBox()
        Me.pnlEquation = New System.Windows.Forms.Panel()
        Me.pnlSine = New System.Windows.Forms.Panel()
        Me.cboPercent = New System.Windows.Forms.ComboBox()
        Me.cboPeriod = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEquation = New System.Windows.Forms.TextBox()
        Me.lblEquation = New System.Windows.Forms.Label()
        Me.cboPCodeIn2 = New System.Windows.Forms.ComboBox()
        Me.lblPCodeIn2 = New System.Windows.Forms.Label()
        Me.cboPCodeIn = New System.Windows.Forms.ComboBox()
        Me.lblPCodeIn = New System.Windows.Forms.Label()
        Me.pnlAverages = New System.Windows.Forms.Panel()
        Me.cboOperation = New System.Windows.Forms.ComboBox()
        Me.cboConvert = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCalcType = New System.Windows.Forms.ComboBox()
        Me.grpOutput = New System.Windows.Forms.GroupBox()
        Me.cboCCodeOut = New System.Windows.Forms.ComboBox()
        Me.cboPCodeOut = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.txtThreshDev = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cboTableName = New System.Windows.Forms.ComboBox()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.btnSaved = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuSaved = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCalcSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSep0 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TableLayoutPanel1.SuspendLayout
        Me.grpInput.SuspendLayout
        Me.pnlEquation.SuspendLayout
        Me.pnlSine.SuspendLayout
        Me.pnlAverages.SuspendLayout
        Me.grpOutput.SuspendLayout
        Me.pnlFilter.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.mnuSaved.SuspendLayout
        Me.SuspendLayout
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCalc, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(542, 502)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'btnCalc
        '
        Me.btnCalc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCalc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.HelpProvider1.SetHelpString(Me.btnCalc, "Click this to begin the calculation")
        Me.btnCalc.Location = New System.Drawing.Point(3, 3)
        Me.btnCalc.Name = "btnCalc"
        Me.HelpProvider1.SetShowHelp(Me.btnCalc, true)
        Me.btnCalc.Size = New System.Drawing.Size(78, 27)
        Me.btnCalc.TabIndex = 0
        Me.btnCalc.Text = "&Calculate"
        Me.btnCalc.UseVisualStyleBackColor = true
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnCancel.Location = New System.Drawing.Point(88, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 27)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = true
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(697, 99)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpInput
        '
        Me.grpInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.grpInput.BackColor = System.Drawing.Color.Transparent
        Me.grpInput.Controls.Add(Me.pnlEquation)
        Me.grpInput.Controls.Add(Me.cboPCodeIn2)
        Me.grpInput.Controls.Add(Me.lblPCodeIn2)
        Me.grpInput.Controls.Add(Me.cboPCodeIn)
        Me.grpInput.Controls.Add(Me.lblPCodeIn)
        Me.grpInput.Controls.Add(Me.pnlAverages)
        Me.grpInput.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.grpInput.Location = New System.Drawing.Point(14, 149)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(698, 185)
        Me.grpInput.TabIndex = 3
        Me.grpInput.TabStop = false
        Me.grpInput.Text = "PCode for Existing Records and Other Information"
        '
        'pnlEquation
        '
        Me.pnlEquation.Controls.Add(Me.pnlSine)
        Me.pnlEquation.Controls.Add(Me.txtEquation)
        Me.pnlEquation.Controls.Add(Me.lblEquation)
        Me.pnlEquation.Location = New System.Drawing.Point(0, 82)
        Me.pnlEquation.Name = "pnlEquation"
        Me.pnlEquation.Size = New System.Drawing.Size(690, 96)
        Me.pnlEquation.TabIndex = 4
        '
        'pnlSine
        '
        Me.pnlSine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnlSine.Controls.Add(Me.cboPercent)
        Me.pnlSine.Controls.Add(Me.cboPeriod)
        Me.pnlSine.Controls.Add(Me.Label8)
        Me.pnlSine.Controls.Add(Me.Label9)
        Me.pnlSine.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.pnlSine.Location = New System.Drawing.Point(3, 30)
        Me.pnlSine.Name = "pnlSine"
        Me.pnlSine.Size = New System.Drawing.Size(685, 63)
        Me.pnlSine.TabIndex = 4
        '
        'cboPercent
        '
        Me.cboPercent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cboPercent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPercent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboPercent.FormattingEnabled = true
        Me.cboPercent.Items.AddRange(New Object() {"10%", "25%", "50%", "75%", "90%"})
        Me.cboPercent.Location = New System.Drawing.Point(127, 36)
        Me.cboPercent.Name = "cboPercent"
        Me.cboPercent.Size = New System.Drawing.Size(550, 21)
        Me.cboPercent.TabIndex = 3
        '
        'cboPeriod
        '
        Me.cboPeriod.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cboPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboPeriod.FormattingEnabled = true
        Me.cboPeriod.Items.AddRange(New Object() {"1 (Diurnal)", "7 (Weekly)", "30 (Monthly)", "365 (Annual)"})
        Me.cboPeriod.Location = New System.Drawing.Point(127, 5)
        Me.cboPeriod.Name = "cboPeriod"
        Me.cboPeriod.Size = New System.Drawing.Size(550, 21)
        Me.cboPeriod.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 39)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "E&xceedance:"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "P&eriod (Days):"
        '
        'txtEquation
        '
        Me.txtEquation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtEquation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtEquation.Location = New System.Drawing.Point(190, 5)
        Me.txtEquation.Multiline = true
        Me.txtEquation.Name = "txtEquation"
        Me.txtEquation.Size = New System.Drawing.Size(495, 81)
        Me.txtEquation.TabIndex = 1
        '
        'lblEquation
        '
        Me.lblEquation.Location = New System.Drawing.Point(7, 8)
        Me.lblEquation.Name = "lblEquation"
        Me.lblEquation.Size = New System.Drawing.Size(176, 78)
        Me.lblEquation.TabIndex = 0
        Me.lblEquation.Text = "&Equation:"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(use # and $ for placeholders"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"e.g., 0.123 "& _
    "* # + 4.567 * $)"
        '
        'cboPCodeIn2
        '
        Me.cboPCodeIn2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cboPCodeIn2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeIn2.FormattingEnabled = true
        Me.HelpProvider1.SetHelpString(Me.cboPCodeIn2, "Only selected records having this selected PCode will be used to calculate the new"& _
        " data.")
        Me.cboPCodeIn2.Location = New System.Drawing.Point(127, 54)
        Me.cboPCodeIn2.Name = "cboPCodeIn2"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeIn2, true)
        Me.cboPCodeIn2.Size = New System.Drawing.Size(563, 23)
        Me.cboPCodeIn2.Sorted = true
        Me.cboPCodeIn2.TabIndex = 3
        '
        'lblPCodeIn2
        '
        Me.lblPCodeIn2.AutoSize = true
        Me.lblPCodeIn2.Location = New System.Drawing.Point(7, 58)
        Me.lblPCodeIn2.Name = "lblPCodeIn2"
        Me.lblPCodeIn2.Size = New System.Drawing.Size(54, 15)
        Me.lblPCodeIn2.TabIndex = 2
        Me.lblPCodeIn2.Text = "P&Code 2:"
        '
        'cboPCodeIn
        '
        Me.cboPCodeIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cboPCodeIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeIn.FormattingEnabled = true
        Me.HelpProvider1.SetHelpString(Me.cboPCodeIn, "Only selected records having this selected PCode will be used to calculate the new"& _
        " data.")
        Me.cboPCodeIn.Location = New System.Drawing.Point(127, 23)
        Me.cboPCodeIn.Name = "cboPCodeIn"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeIn, true)
        Me.cboPCodeIn.Size = New System.Drawing.Size(563, 23)
        Me.cboPCodeIn.Sorted = true
        Me.cboPCodeIn.TabIndex = 1
        '
        'lblPCodeIn
        '
        Me.lblPCodeIn.AutoSize = true
        Me.lblPCodeIn.Location = New System.Drawing.Point(7, 27)
        Me.lblPCodeIn.Name = "lblPCodeIn"
        Me.lblPCodeIn.Size = New System.Drawing.Size(45, 15)
        Me.lblPCodeIn.TabIndex = 0
        Me.lblPCodeIn.Text = "&PCode:"
        '
        'pnlAverages
        '
        Me.pnlAverages.Controls.Add(Me.cboOperation)
        Me.pnlAverages.Controls.Add(Me.cboConvert)
        Me.pnlAverages.Controls.Add(Me.Label7)
        Me.pnlAverages.Controls.Add(Me.Label6)
        Me.pnlAverages.Location = New System.Drawing.Point(0, 82)
        Me.pnlAverages.Name = "pnlAverages"
        Me.pnlAverages.Size = New System.Drawing.Size(477, 96)
        Me.pnlAverages.TabIndex = 5
        '
        'cboOperation
        '
        Me.cboOperation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cboOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboOperation.FormattingEnabled = true
        Me.cboOperation.Items.AddRange(New Object() {"Average (e.g., for flows)", "Total (e.g., for rainfall)"})
        Me.cboOperation.Location = New System.Drawing.Point(127, 36)
        Me.cboOperation.Name = "cboOperation"
        Me.cboOperation.Size = New System.Drawing.Size(342, 21)
        Me.cboOperation.TabIndex = 3
        '
        'cboConvert
        '
        Me.cboConvert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cboConvert.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConvert.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboConvert.FormattingEnabled = true
        Me.cboConvert.Items.AddRange(New Object() {"Hourly to Daily", "15-Minute to Daily", "15-Minute to Hourly"})
        Me.cboConvert.Location = New System.Drawing.Point(127, 5)
        Me.cboConvert.Name = "cboConvert"
        Me.cboConvert.Size = New System.Drawing.Size(342, 21)
        Me.cboConvert.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "O&peration:"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "&Convert:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "&Type of Calculation:"
        '
        'cboCalcType
        '
        Me.cboCalcType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cboCalcType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalcType.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboCalcType.FormattingEnabled = true
        Me.HelpProvider1.SetHelpString(Me.cboCalcType, "Select the type of calculation to be performed.")
        Me.cboCalcType.Items.AddRange(New Object() {"Calculate new data based on one PCode", "Calculate new data based on two PCodes", "Calculate averages or totals from smaller time-step data", "Filter short time-step data to remove unnecessary points", "Calculate sinusoidal fit"})
        Me.cboCalcType.Location = New System.Drawing.Point(141, 118)
        Me.cboCalcType.Name = "cboCalcType"
        Me.HelpProvider1.SetShowHelp(Me.cboCalcType, true)
        Me.cboCalcType.Size = New System.Drawing.Size(570, 23)
        Me.cboCalcType.TabIndex = 2
        '
        'grpOutput
        '
        Me.grpOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.grpOutput.Controls.Add(Me.cboCCodeOut)
        Me.grpOutput.Controls.Add(Me.cboPCodeOut)
        Me.grpOutput.Controls.Add(Me.Label4)
        Me.grpOutput.Controls.Add(Me.Label3)
        Me.grpOutput.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.grpOutput.Location = New System.Drawing.Point(14, 340)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Size = New System.Drawing.Size(698, 88)
        Me.grpOutput.TabIndex = 6
        Me.grpOutput.TabStop = false
        Me.grpOutput.Text = "PCode && CCode for Calculated Records"
        '
        'cboCCodeOut
        '
        Me.cboCCodeOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cboCCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCodeOut.FormattingEnabled = true
        Me.HelpProvider1.SetHelpString(Me.cboCCodeOut, "Select the CCode that will be assigned to the newly calculated data.")
        Me.cboCCodeOut.Location = New System.Drawing.Point(127, 54)
        Me.cboCCodeOut.Name = "cboCCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboCCodeOut, true)
        Me.cboCCodeOut.Size = New System.Drawing.Size(563, 23)
        Me.cboCCodeOut.Sorted = true
        Me.cboCCodeOut.TabIndex = 3
        '
        'cboPCodeOut
        '
        Me.cboPCodeOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cboPCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeOut.FormattingEnabled = true
        Me.HelpProvider1.SetHelpString(Me.cboPCodeOut, "Select the PCode that will be assigned to the newly calculated data.")
        Me.cboPCodeOut.Location = New System.Drawing.Point(127, 23)
        Me.cboPCodeOut.Name = "cboPCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeOut, true)
        Me.cboPCodeOut.Size = New System.Drawing.Size(563, 23)
        Me.cboPCodeOut.Sorted = true
        Me.cboPCodeOut.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(7, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "PCo&de:"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(7, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "CC&ode:"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Display the help manual topic associated with this tool.")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(14, 505)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, true)
        Me.btnHelp.Size = New System.Drawing.Size(86, 27)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = true
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Relationships.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Help.png")
        '
        'pnlFilter
        '
        Me.pnlFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnlFilter.Controls.Add(Me.txtThreshDev)
        Me.pnlFilter.Controls.Add(Me.Label11)
        Me.pnlFilter.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.pnlFilter.Location = New System.Drawing.Point(21, 261)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(684, 66)
        Me.pnlFilter.TabIndex = 5
        '
        'txtThreshDev
        '
        Me.txtThreshDev.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtThreshDev,resources.GetString("txtThreshDev.HelpString"))
        Me.txtThreshDev.Location = New System.Drawing.Point(283, 21)
        Me.txtThreshDev.Name = "txtThreshDev"
        Me.HelpProvider1.SetShowHelp(Me.txtThreshDev, true)
        Me.txtThreshDev.Size = New System.Drawing.Size(393, 23)
        Me.txtThreshDev.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Location = New System.Drawing.Point(7, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(252, 15)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Maximum &Deviation Threshold (% of average):"
        '
        'cboTableName
        '
        Me.cboTableName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cboTableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableName.FormattingEnabled = true
        Me.HelpProvider1.SetHelpString(Me.cboTableName, "Select the existing Working table that will receive the newly calculated data. You"& _
        " can also create a new Working table by selecting the (New Table) item on the li"& _
        "st.")
        Me.cboTableName.Location = New System.Drawing.Point(126, 22)
        Me.cboTableName.Name = "cboTableName"
        Me.HelpProvider1.SetShowHelp(Me.cboTableName, true)
        Me.cboTableName.Size = New System.Drawing.Size(563, 23)
        Me.cboTableName.Sorted = true
        Me.cboTableName.TabIndex = 1
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnJournal.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.HelpProvider1.SetHelpString(Me.btnJournal,resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(507, 504)
        Me.btnJournal.Name = "btnJournal"
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, true)
        Me.btnJournal.Size = New System.Drawing.Size(28, 28)
        Me.btnJournal.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = true
        '
        'btnSaved
        '
        Me.btnSaved.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btnSaved.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.HelpProvider1.SetHelpString(Me.btnSaved, "Save or use predefined calculations")
        Me.btnSaved.Location = New System.Drawing.Point(107, 505)
        Me.btnSaved.Name = "btnSaved"
        Me.HelpProvider1.SetShowHelp(Me.btnSaved, true)
        Me.btnSaved.Size = New System.Drawing.Size(117, 27)
        Me.btnSaved.TabIndex = 11
        Me.btnSaved.Text = "Saved Calcs..."
        Me.btnSaved.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cboTableName)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(15, 435)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(697, 60)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Send Results To:"
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(7, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 15)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "&Working Table:"
        '
        'mnuSaved
        '
        Me.mnuSaved.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalcSelect, Me.mnuCalcSep0, Me.mnuCalcSave, Me.mnuCalcDelete, Me.mnuCalcSep1, Me.mnuCalcAll, Me.mnuCalcSep2})
        Me.mnuSaved.Name = "mnuSaved"
        Me.mnuSaved.Size = New System.Drawing.Size(181, 132)
        '
        'mnuCalcSelect
        '
        Me.mnuCalcSelect.Image = My.Resources.Resources.openfolderhs
        Me.mnuCalcSelect.Name = "mnuCalcSelect"
        Me.mnuCalcSelect.Size = New System.Drawing.Size(180, 22)
        Me.mnuCalcSelect.Text = "Select Config..."
        Me.mnuCalcSelect.ToolTipText = "Select configuration file containing saved calculations"
        '
        'mnuCalcSep0
        '
        Me.mnuCalcSep0.Name = "mnuCalcSep0"
        Me.mnuCalcSep0.Size = New System.Drawing.Size(177, 6)
        '
        'mnuCalcSave
        '
        Me.mnuCalcSave.Image = My.Resources.Resources.saveHS
        Me.mnuCalcSave.Name = "mnuCalcSave"
        Me.mnuCalcSave.Size = New System.Drawing.Size(180, 22)
        Me.mnuCalcSave.Text = "&Save..."
        Me.mnuCalcSave.ToolTipText = "Save current calculation"
        '
        'mnuCalcDelete
        '
        Me.mnuCalcDelete.Image = My.Resources.Resources.deletehs
        Me.mnuCalcDelete.Name = "mnuCalcDelete"
        Me.mnuCalcDelete.Size = New System.Drawing.Size(180, 22)
        Me.mnuCalcDelete.Text = "&Delete..."
        Me.mnuCalcDelete.ToolTipText = "Delete previously saved calculation"
        '
        'mnuCalcSep1
        '
        Me.mnuCalcSep1.Name = "mnuCalcSep1"
        Me.mnuCalcSep1.Size = New System.Drawing.Size(177, 6)
        '
        'mnuCalcAll
        '
        Me.mnuCalcAll.Image = My.Resources.Resources.Calculator
        Me.mnuCalcAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuCalcAll.Name = "mnuCalcAll"
        Me.mnuCalcAll.Size = New System.Drawing.Size(180, 22)
        Me.mnuCalcAll.Text = "&Calc All in Batch"
        Me.mnuCalcAll.ToolTipText = "Perform all calculations shown in list "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"below as a single batch operation "& _
    "(in"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"the order shown below)"
        '
        'mnuCalcSep2
        '
        Me.mnuCalcSep2.Name = "mnuCalcSep2"
        Me.mnuCalcSep2.Size = New System.Drawing.Size(177, 6)
        '
        'frmCalc
        '
        Me.AcceptButton = Me.btnCalc
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 15!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(726, 546)
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(Me.btnSaved)
        Me.Controls.Add(Me.btnJournal)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.cboCalcType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grpOutput)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.grpInput)
        Me.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = true
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmCalc"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculate New Data"
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.grpInput.ResumeLayout(false)
        Me.grpInput.PerformLayout
        Me.pnlEquation.ResumeLayout(false)
        Me.pnlEquation.PerformLayout
        Me.pnlSine.ResumeLayout(false)
        Me.pnlSine.PerformLayout
        Me.pnlAverages.ResumeLayout(false)
        Me.pnlAverages.PerformLayout
        Me.grpOutput.ResumeLayout(false)
        Me.grpOutput.PerformLayout
        Me.pnlFilter.ResumeLayout(false)
        Me.pnlFilter.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.mnuSaved.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpInput As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCalcType As System.Windows.Forms.ComboBox
    Friend WithEvents cboPCodeIn As System.Windows.Forms.ComboBox
    Friend WithEvents lblPCodeIn As System.Windows.Forms.Label
    Friend WithEvents grpOutput As System.Windows.Forms.GroupBox
    Friend WithEvents cboCCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents cboPCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblEquation As System.Windows.Forms.Label
    Friend WithEvents txtEquation As System.Windows.Forms.TextBox
    Friend WithEvents pnlAverages As System.Windows.Forms.Panel
    Friend WithEvents cboOperation As System.Windows.Forms.ComboBox
    Friend WithEvents cboConvert As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlSine As System.Windows.Forms.Panel
    Friend WithEvents cboPercent As System.Windows.Forms.ComboBox
    Friend WithEvents cboPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlEquation As System.Windows.Forms.Panel
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtThreshDev As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboTableName As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboPCodeIn2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPCodeIn2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents btnSaved As System.Windows.Forms.Button
    Friend WithEvents mnuSaved As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCalcSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalcAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalcSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSep0 As System.Windows.Forms.ToolStripSeparator
End Class
