<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDashboard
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDashboard))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.tblProgress = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.ProgressBarDetail = New System.Windows.Forms.ProgressBar()
        Me.lblProgressDetail = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblRunningSince = New System.Windows.Forms.Label()
        Me.lblLastBackup = New System.Windows.Forms.Label()
        Me.lblLastImport = New System.Windows.Forms.Label()
        Me.lblBackupSuccess = New System.Windows.Forms.Label()
        Me.lblImportSuccess = New System.Windows.Forms.Label()
        Me.lblRunningElapsed = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnConfig = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tblMain.SuspendLayout()
        Me.tblProgress.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(547, 493)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tblMain)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Size = New System.Drawing.Size(539, 463)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Overview"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tblMain
        '
        Me.tblMain.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tblMain.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.tblMain.ColumnCount = 3
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.Controls.Add(Me.tblProgress, 0, 4)
        Me.tblMain.Controls.Add(Me.Label1, 0, 0)
        Me.tblMain.Controls.Add(Me.Label2, 0, 1)
        Me.tblMain.Controls.Add(Me.Label3, 0, 2)
        Me.tblMain.Controls.Add(Me.lblRunningSince, 1, 0)
        Me.tblMain.Controls.Add(Me.lblLastBackup, 1, 1)
        Me.tblMain.Controls.Add(Me.lblLastImport, 1, 2)
        Me.tblMain.Controls.Add(Me.lblBackupSuccess, 2, 1)
        Me.tblMain.Controls.Add(Me.lblImportSuccess, 2, 2)
        Me.tblMain.Controls.Add(Me.lblRunningElapsed, 2, 0)
        Me.tblMain.Controls.Add(Me.TableLayoutPanel1, 0, 3)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(3, 4)
        Me.tblMain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 5
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblMain.Size = New System.Drawing.Size(533, 455)
        Me.tblMain.TabIndex = 0
        '
        'tblProgress
        '
        Me.tblProgress.AutoSize = True
        Me.tblProgress.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblProgress.BackColor = System.Drawing.SystemColors.Info
        Me.tblProgress.ColumnCount = 1
        Me.tblMain.SetColumnSpan(Me.tblProgress, 3)
        Me.tblProgress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblProgress.Controls.Add(Me.ProgressBar, 0, 1)
        Me.tblProgress.Controls.Add(Me.btnCancel, 0, 4)
        Me.tblProgress.Controls.Add(Me.lblProgress, 0, 0)
        Me.tblProgress.Controls.Add(Me.ProgressBarDetail, 0, 3)
        Me.tblProgress.Controls.Add(Me.lblProgressDetail, 0, 2)
        Me.tblProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblProgress.Location = New System.Drawing.Point(6, 189)
        Me.tblProgress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tblProgress.Name = "tblProgress"
        Me.tblProgress.RowCount = 5
        Me.tblProgress.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblProgress.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblProgress.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblProgress.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblProgress.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblProgress.Size = New System.Drawing.Size(521, 259)
        Me.tblProgress.TabIndex = 10
        Me.tblProgress.Visible = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(8, 128)
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(8, 9, 8, 9)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(505, 16)
        Me.ProgressBar.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.Location = New System.Drawing.Point(457, 224)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 27)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblProgress
        '
        Me.lblProgress.AutoEllipsis = True
        Me.lblProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProgress.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblProgress.Location = New System.Drawing.Point(3, 0)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Padding = New System.Windows.Forms.Padding(6, 12, 6, 12)
        Me.lblProgress.Size = New System.Drawing.Size(515, 119)
        Me.lblProgress.TabIndex = 0
        Me.lblProgress.Text = "Initializing..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Line 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Line 3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Line 4"
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBarDetail
        '
        Me.ProgressBarDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarDetail.Location = New System.Drawing.Point(8, 191)
        Me.ProgressBarDetail.Margin = New System.Windows.Forms.Padding(8, 9, 8, 9)
        Me.ProgressBarDetail.Name = "ProgressBarDetail"
        Me.ProgressBarDetail.Size = New System.Drawing.Size(505, 16)
        Me.ProgressBarDetail.TabIndex = 3
        Me.ProgressBarDetail.Visible = False
        '
        'lblProgressDetail
        '
        Me.lblProgressDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgressDetail.AutoSize = True
        Me.lblProgressDetail.Location = New System.Drawing.Point(3, 153)
        Me.lblProgressDetail.Name = "lblProgressDetail"
        Me.lblProgressDetail.Padding = New System.Windows.Forms.Padding(6)
        Me.lblProgressDetail.Size = New System.Drawing.Size(515, 29)
        Me.lblProgressDetail.TabIndex = 2
        Me.lblProgressDetail.Text = "lblProgressDetail"
        Me.lblProgressDetail.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.Label1.Size = New System.Drawing.Size(167, 37)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "WRDB Tasks Running Since:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.Label2.Size = New System.Drawing.Size(79, 37)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Last Backup:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.Label3.Size = New System.Drawing.Size(77, 37)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Last Import:"
        '
        'lblRunningSince
        '
        Me.lblRunningSince.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRunningSince.AutoSize = True
        Me.lblRunningSince.Location = New System.Drawing.Point(182, 13)
        Me.lblRunningSince.Name = "lblRunningSince"
        Me.lblRunningSince.Size = New System.Drawing.Size(99, 17)
        Me.lblRunningSince.TabIndex = 1
        Me.lblRunningSince.Text = "lblRunningSince"
        '
        'lblLastBackup
        '
        Me.lblLastBackup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLastBackup.AutoSize = True
        Me.lblLastBackup.Location = New System.Drawing.Point(188, 53)
        Me.lblLastBackup.Name = "lblLastBackup"
        Me.lblLastBackup.Size = New System.Drawing.Size(86, 17)
        Me.lblLastBackup.TabIndex = 4
        Me.lblLastBackup.Text = "lblLastBackup"
        '
        'lblLastImport
        '
        Me.lblLastImport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLastImport.AutoSize = True
        Me.lblLastImport.Location = New System.Drawing.Point(189, 93)
        Me.lblLastImport.Name = "lblLastImport"
        Me.lblLastImport.Size = New System.Drawing.Size(84, 17)
        Me.lblLastImport.TabIndex = 7
        Me.lblLastImport.Text = "lblLastImport"
        '
        'lblBackupSuccess
        '
        Me.lblBackupSuccess.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblBackupSuccess.AutoEllipsis = True
        Me.lblBackupSuccess.AutoSize = True
        Me.lblBackupSuccess.Location = New System.Drawing.Point(354, 53)
        Me.lblBackupSuccess.Name = "lblBackupSuccess"
        Me.lblBackupSuccess.Size = New System.Drawing.Size(108, 17)
        Me.lblBackupSuccess.TabIndex = 5
        Me.lblBackupSuccess.Text = "lblBackupSuccess"
        '
        'lblImportSuccess
        '
        Me.lblImportSuccess.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblImportSuccess.AutoEllipsis = True
        Me.lblImportSuccess.AutoSize = True
        Me.lblImportSuccess.Location = New System.Drawing.Point(355, 93)
        Me.lblImportSuccess.Name = "lblImportSuccess"
        Me.lblImportSuccess.Size = New System.Drawing.Size(106, 17)
        Me.lblImportSuccess.TabIndex = 8
        Me.lblImportSuccess.Text = "lblImportSuccess"
        '
        'lblRunningElapsed
        '
        Me.lblRunningElapsed.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRunningElapsed.AutoSize = True
        Me.lblRunningElapsed.Location = New System.Drawing.Point(351, 13)
        Me.lblRunningElapsed.Name = "lblRunningElapsed"
        Me.lblRunningElapsed.Size = New System.Drawing.Size(115, 17)
        Me.lblRunningElapsed.TabIndex = 2
        Me.lblRunningElapsed.Text = "lblRunningElapsed"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.tblMain.SetColumnSpan(Me.TableLayoutPanel1, 3)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnBackup, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnImport, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnConfig, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExit, 3, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 126)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(521, 53)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'btnBackup
        '
        Me.btnBackup.AutoSize = True
        Me.btnBackup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBackup.Location = New System.Drawing.Point(252, 23)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(74, 27)
        Me.btnBackup.TabIndex = 2
        Me.btnBackup.Text = "&Backups..."
        Me.ToolTip1.SetToolTip(Me.btnBackup, "Configure scheduled backups")
        Me.btnBackup.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.AutoSize = True
        Me.btnImport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnImport.Location = New System.Drawing.Point(332, 23)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(72, 27)
        Me.btnImport.TabIndex = 3
        Me.btnImport.Text = "&Imports..."
        Me.ToolTip1.SetToolTip(Me.btnImport, "Configure scheduled imports")
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label4, 4)
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline)
        Me.Label4.Location = New System.Drawing.Point(182, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(156, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "WRDB Task Configuration"
        '
        'btnConfig
        '
        Me.btnConfig.AutoSize = True
        Me.btnConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnConfig.Location = New System.Drawing.Point(3, 23)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(92, 27)
        Me.btnConfig.TabIndex = 1
        Me.btnConfig.Text = "&Application..."
        Me.ToolTip1.SetToolTip(Me.btnConfig, "Configure application")
        Me.btnConfig.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.AutoSize = True
        Me.btnExit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExit.Location = New System.Drawing.Point(410, 23)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(108, 27)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit WRDBTasks"
        Me.ToolTip1.SetToolTip(Me.btnExit, "Exit WRDBTasks application")
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Size = New System.Drawing.Size(539, 438)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Log File"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtLog, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRefresh, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnCopy, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClear, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(533, 430)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'txtLog
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtLog, 3)
        Me.txtLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLog.Location = New System.Drawing.Point(3, 4)
        Me.txtLog.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(527, 389)
        Me.txtLog.TabIndex = 0
        Me.txtLog.WordWrap = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRefresh.AutoSize = True
        Me.btnRefresh.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRefresh.Location = New System.Drawing.Point(468, 400)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(62, 27)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "&Refresh"
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Refresh the display above with the current contents of the log file")
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCopy.AutoSize = True
        Me.btnCopy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCopy.Location = New System.Drawing.Point(3, 400)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(56, 27)
        Me.btnCopy.TabIndex = 1
        Me.btnCopy.Text = " &Copy "
        Me.ToolTip1.SetToolTip(Me.btnCopy, "Copy contents of log file to clipboard")
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnClear.AutoSize = True
        Me.btnClear.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClear.Location = New System.Drawing.Point(65, 400)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(56, 27)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = " C&lear "
        Me.ToolTip1.SetToolTip(Me.btnClear, "Delete the contents of the log file")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 493)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(547, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(532, 17)
        Me.StatusLabel.Spring = True
        Me.StatusLabel.Text = "Version..."
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDashboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(547, 515)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(563, 554)
        Me.Name = "frmDashboard"
        Me.Text = "WRDB Task Dashboard"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.tblProgress.ResumeLayout(False)
        Me.tblProgress.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents tblProgress As TableLayoutPanel
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblRunningSince As Label
    Friend WithEvents lblLastBackup As Label
    Friend WithEvents lblLastImport As Label
    Friend WithEvents lblBackupSuccess As Label
    Friend WithEvents lblImportSuccess As Label
    Friend WithEvents lblRunningElapsed As Label
    Friend WithEvents Timer1 As Timer
    Public WithEvents ProgressBar As ProgressBar
    Public WithEvents lblProgress As Label
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents StatusLabel As ToolStripStatusLabel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnBackup As Button
    Friend WithEvents btnImport As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents btnConfig As Button
    Friend WithEvents btnExit As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnCopy As Button
    Friend WithEvents btnClear As Button
    Public WithEvents ProgressBarDetail As ProgressBar
    Friend WithEvents lblProgressDetail As Label
End Class
