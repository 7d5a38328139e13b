Partial Class frmCalcAgg
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboTableName = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboOperation = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboAggregation = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboCCodeOut = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboSCodeOut = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboLCodeOut = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboQCodeOut = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tblTemporal = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.udNumber = New System.Windows.Forms.NumericUpDown()
        Me.lblDate1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboMonth1 = New System.Windows.Forms.ComboBox()
        Me.cboDay1 = New System.Windows.Forms.ComboBox()
        Me.lblDate2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboMonth2 = New System.Windows.Forms.ComboBox()
        Me.cboDay2 = New System.Windows.Forms.ComboBox()
        Me.lblOperationSeason = New System.Windows.Forms.Label()
        Me.cboOperationSeason = New System.Windows.Forms.ComboBox()
        Me.lblAssignedDateTime = New System.Windows.Forms.Label()
        Me.cboAssignedDateTime = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tblSpatial = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboSummaryField = New System.Windows.Forms.ComboBox()
        Me.lblStationID = New System.Windows.Forms.Label()
        Me.cboStationID = New System.Windows.Forms.ComboBox()
        Me.chkAppendStations = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.tblTemporal.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.tblSpatial.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.udNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Computes new records that aggregate the selected data in time and, optionally, over the stations sharing a Stations field."
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = False
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Height = 36
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboTableName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboOperation, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboAggregation, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cboCCodeOut, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cboSCodeOut, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cboLCodeOut, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cboQCodeOut, 1, 6)
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Output Table:"
        '
        'cboTableName
        '
        Me.cboTableName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboTableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableName.FormattingEnabled = True
        Me.cboTableName.Name = "cboTableName"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Operation:"
        '
        'cboOperation
        '
        Me.cboOperation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperation.FormattingEnabled = True
        Me.cboOperation.Name = "cboOperation"
        Me.cboOperation.Items.AddRange(New Object() {"Mean (Average)", "Geometric Mean", "Median", "Total (Sum)", "Interpolate", "Minimum", "Maximum"})
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Aggregation Period:"
        '
        'cboAggregation
        '
        Me.cboAggregation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAggregation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAggregation.FormattingEnabled = True
        Me.cboAggregation.Name = "cboAggregation"
        Me.cboAggregation.Items.AddRange(New Object() {"Distinct (No Aggregation)", "Seconds", "Minutes", "Hours", "Daily", "Weekly", "Monthly", "Calendar Year", "Water Year (Oct-Sep)", "Climatic Year (Apr-Mar)", "Growing Season", "Four Seasons", "Four Seasons (Annual Summary)", "Rolling Average"})
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Output CCode:"
        '
        'cboCCodeOut
        '
        Me.cboCCodeOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboCCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCodeOut.FormattingEnabled = True
        Me.cboCCodeOut.Name = "cboCCodeOut"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Output SCode:"
        '
        'cboSCodeOut
        '
        Me.cboSCodeOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSCodeOut.FormattingEnabled = True
        Me.cboSCodeOut.Name = "cboSCodeOut"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Output LCode:"
        '
        'cboLCodeOut
        '
        Me.cboLCodeOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboLCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLCodeOut.FormattingEnabled = True
        Me.cboLCodeOut.Name = "cboLCodeOut"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Output QCode:"
        '
        'cboQCodeOut
        '
        Me.cboQCodeOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboQCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQCodeOut.FormattingEnabled = True
        Me.cboQCodeOut.Name = "cboQCodeOut"
        Me.ToolTip1.SetToolTip(Me.cboAggregation, "Period over which the data are aggregated")
        Me.ToolTip1.SetToolTip(Me.cboOperation, "Operation applied to the values in each period")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tblTemporal)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Text = "Temporal"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tblSpatial)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Text = "Spatial"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tblTemporal
        '
        Me.tblTemporal.ColumnCount = 2
        Me.tblTemporal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblTemporal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblTemporal.RowCount = 6
        Me.tblTemporal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblTemporal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblTemporal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblTemporal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblTemporal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblTemporal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblTemporal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblTemporal.Name = "tblTemporal"
        Me.tblTemporal.Controls.Add(Me.lblNumber, 0, 0)
        Me.tblTemporal.Controls.Add(Me.udNumber, 1, 0)
        Me.tblTemporal.Controls.Add(Me.lblDate1, 0, 1)
        Me.tblTemporal.Controls.Add(Me.TableLayoutPanel3, 1, 1)
        Me.tblTemporal.Controls.Add(Me.lblDate2, 0, 2)
        Me.tblTemporal.Controls.Add(Me.TableLayoutPanel4, 1, 2)
        Me.tblTemporal.Controls.Add(Me.lblOperationSeason, 0, 3)
        Me.tblTemporal.Controls.Add(Me.cboOperationSeason, 1, 3)
        Me.tblTemporal.Controls.Add(Me.lblAssignedDateTime, 0, 4)
        Me.tblTemporal.Controls.Add(Me.cboAssignedDateTime, 1, 4)
        Me.tblTemporal.Controls.Add(Me.Label8, 0, 5)
        Me.tblTemporal.SetColumnSpan(Me.Label8, 2)
        '
        'lblNumber
        '
        Me.lblNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Text = "Number of Periods:"
        '
        'udNumber
        '
        Me.udNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udNumber.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.udNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udNumber.Name = "udNumber"
        '
        'lblDate1
        '
        Me.lblDate1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDate1.AutoSize = True
        Me.lblDate1.Name = "lblDate1"
        Me.lblDate1.Text = "Starting Date:"
        '
        'lblDate2
        '
        Me.lblDate2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDate2.AutoSize = True
        Me.lblDate2.Name = "lblDate2"
        Me.lblDate2.Text = "Ending Date:"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.Controls.Add(Me.cboMonth1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cboDay1, 1, 0)
        '
        'cboMonth1
        '
        Me.cboMonth1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboMonth1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth1.FormattingEnabled = True
        Me.cboMonth1.Name = "cboMonth1"
        Me.cboMonth1.Items.AddRange(New Object() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        '
        'cboDay1
        '
        Me.cboDay1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboDay1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDay1.FormattingEnabled = True
        Me.cboDay1.Name = "cboDay1"
        Me.cboDay1.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.cboDay1.Dock = System.Windows.Forms.DockStyle.None
        Me.cboDay1.Width = 50
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.Controls.Add(Me.cboMonth2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboDay2, 1, 0)
        '
        'cboMonth2
        '
        Me.cboMonth2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboMonth2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth2.FormattingEnabled = True
        Me.cboMonth2.Name = "cboMonth2"
        Me.cboMonth2.Items.AddRange(New Object() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        '
        'cboDay2
        '
        Me.cboDay2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboDay2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDay2.FormattingEnabled = True
        Me.cboDay2.Name = "cboDay2"
        Me.cboDay2.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.cboDay2.Dock = System.Windows.Forms.DockStyle.None
        Me.cboDay2.Width = 50
        '
        'lblOperationSeason
        '
        Me.lblOperationSeason.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblOperationSeason.AutoSize = True
        Me.lblOperationSeason.Name = "lblOperationSeason"
        Me.lblOperationSeason.Text = "Operation to Combine Seasons:"
        '
        'cboOperationSeason
        '
        Me.cboOperationSeason.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboOperationSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperationSeason.FormattingEnabled = True
        Me.cboOperationSeason.Name = "cboOperationSeason"
        Me.cboOperationSeason.Items.AddRange(New Object() {"Mean (Average)", "Geometric Mean", "Median", "Total (Sum)", "Interpolate", "Minimum", "Maximum"})
        '
        'lblAssignedDateTime
        '
        Me.lblAssignedDateTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAssignedDateTime.AutoSize = True
        Me.lblAssignedDateTime.Name = "lblAssignedDateTime"
        Me.lblAssignedDateTime.Text = "Assigned Date-Time:"
        '
        'cboAssignedDateTime
        '
        Me.cboAssignedDateTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAssignedDateTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignedDateTime.FormattingEnabled = True
        Me.cboAssignedDateTime.Name = "cboAssignedDateTime"
        Me.cboAssignedDateTime.Items.AddRange(New Object() {"Beginning of Period", "Middle of Period", "End of Period"})
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "The new records are given the CCode, LCode, SCode and QCode chosen above."
        '
        'tblSpatial
        '
        Me.tblSpatial.ColumnCount = 2
        Me.tblSpatial.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblSpatial.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSpatial.RowCount = 4
        Me.tblSpatial.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblSpatial.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblSpatial.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblSpatial.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tblSpatial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSpatial.Name = "tblSpatial"
        Me.tblSpatial.Controls.Add(Me.Label9, 0, 0)
        Me.tblSpatial.Controls.Add(Me.cboSummaryField, 1, 0)
        Me.tblSpatial.Controls.Add(Me.lblStationID, 0, 1)
        Me.tblSpatial.Controls.Add(Me.cboStationID, 1, 1)
        Me.tblSpatial.Controls.Add(Me.chkAppendStations, 1, 2)
        Me.tblSpatial.Controls.Add(Me.Label11, 0, 3)
        Me.tblSpatial.SetColumnSpan(Me.Label11, 2)
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Station Field to Aggregate By:"
        '
        'cboSummaryField
        '
        Me.cboSummaryField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSummaryField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSummaryField.FormattingEnabled = True
        Me.cboSummaryField.Name = "cboSummaryField"
        Me.cboSummaryField.Items.AddRange(New Object() {"(None)", "(Selected Station ID)", "Branch_ID", "Reach_ID", "Station_Type", "Agency", "HUC"})
        '
        'lblStationID
        '
        Me.lblStationID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStationID.AutoSize = True
        Me.lblStationID.Name = "lblStationID"
        Me.lblStationID.Text = "Assigned Station ID:"
        '
        'cboStationID
        '
        Me.cboStationID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboStationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStationID.FormattingEnabled = True
        Me.cboStationID.Name = "cboStationID"
        '
        'chkAppendStations
        '
        Me.chkAppendStations.AutoSize = True
        Me.chkAppendStations.Name = "chkAppendStations"
        Me.chkAppendStations.Text = "Add new Stations records for the aggregated Station IDs"
        Me.chkAppendStations.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Data of all stations having the same value of the chosen field are aggregated together and given that value as Station ID."
        Me.Label11.MaximumSize = New System.Drawing.Size(400, 0)
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Name = "Label12"
        Me.Label12.Text = ""
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Top
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCalc, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 0)
        '
        'btnJournal
        '
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Text = "&Journal..."
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnCalc
        '
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Text = "&Calculate"
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnJournal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmCalcAgg
        '
        Me.AcceptButton = Me.btnCalc
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 470)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.MinimumSize = New System.Drawing.Size(400, 420)
        Me.Name = "frmCalcAgg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Aggregate Data"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tblSpatial.ResumeLayout(False)
        Me.tblSpatial.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.tblTemporal.ResumeLayout(False)
        Me.tblTemporal.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.udNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
