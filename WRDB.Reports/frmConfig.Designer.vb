<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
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
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        TableLayoutPanel1 = New TableLayoutPanel()
        Label1 = New Label()
        txtServer = New TextBox()
        txtUserName = New TextBox()
        lblUserName = New Label()
        chkWindowsSecurity = New CheckBox()
        Label2 = New Label()
        txtPath = New TextBox()
        lblPassword = New Label()
        txtPassword = New TextBox()
        txtTimeout = New TextBox()
        Label3 = New Label()
        dgReports = New DataGridView()
        HelpProvider1 = New HelpProvider()
        txtDirectory = New TextBox()
        btnBrowse = New Button()
        btnView = New Button()
        btnEdit = New Button()
        btnSelect = New Button()
        TableLayoutPanel2 = New TableLayoutPanel()
        Label6 = New Label()
        Label7 = New Label()
        TableLayoutPanel3 = New TableLayoutPanel()
        Label4 = New Label()
        Label8 = New Label()
        TableLayoutPanel4 = New TableLayoutPanel()
        btnCancel = New Button()
        btnOK = New Button()
        txtInfo = New TextBox()
        TableLayoutPanel1.SuspendLayout()
        CType(dgReports, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel2.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.ColumnCount = 4
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 66.66666F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 22F))
        TableLayoutPanel1.Controls.Add(Label1, 0, 0)
        TableLayoutPanel1.Controls.Add(txtServer, 1, 0)
        TableLayoutPanel1.Controls.Add(txtUserName, 1, 3)
        TableLayoutPanel1.Controls.Add(lblUserName, 0, 3)
        TableLayoutPanel1.Controls.Add(chkWindowsSecurity, 0, 2)
        TableLayoutPanel1.Controls.Add(Label2, 0, 1)
        TableLayoutPanel1.Controls.Add(txtPath, 1, 1)
        TableLayoutPanel1.Controls.Add(lblPassword, 2, 3)
        TableLayoutPanel1.Controls.Add(txtPassword, 3, 3)
        TableLayoutPanel1.Controls.Add(txtTimeout, 3, 2)
        TableLayoutPanel1.Controls.Add(Label3, 2, 2)
        TableLayoutPanel1.Location = New Point(2, 192)
        TableLayoutPanel1.Margin = New Padding(2)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 4
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(541, 124)
        TableLayoutPanel1.TabIndex = 2
        TableLayoutPanel1.Visible = False
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left
        Label1.AutoSize = True
        Label1.Location = New Point(2, 5)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(97, 20)
        Label1.TabIndex = 0
        Label1.Text = "&Server Name:"
        ' 
        ' txtServer
        ' 
        txtServer.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.SetColumnSpan(txtServer, 3)
        HelpProvider1.SetHelpString(txtServer, "Full path to SSRS server; format should be like: http://servername/ReportServer"" (or ..._SQLEXPRESS)")
        txtServer.Location = New Point(103, 2)
        txtServer.Margin = New Padding(2)
        txtServer.Name = "txtServer"
        HelpProvider1.SetShowHelp(txtServer, True)
        txtServer.Size = New Size(436, 27)
        txtServer.TabIndex = 1
        ' 
        ' txtUserName
        ' 
        txtUserName.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtUserName, "If not using integrated security, enter the SSRS username.")
        txtUserName.Location = New Point(103, 95)
        txtUserName.Margin = New Padding(2)
        txtUserName.Name = "txtUserName"
        HelpProvider1.SetShowHelp(txtUserName, True)
        txtUserName.Size = New Size(238, 27)
        txtUserName.TabIndex = 8
        ' 
        ' lblUserName
        ' 
        lblUserName.Anchor = AnchorStyles.Right
        lblUserName.AutoSize = True
        lblUserName.Location = New Point(14, 98)
        lblUserName.Margin = New Padding(2, 0, 2, 0)
        lblUserName.Name = "lblUserName"
        lblUserName.Size = New Size(85, 20)
        lblUserName.TabIndex = 7
        lblUserName.Text = "&User Name:"
        ' 
        ' chkWindowsSecurity
        ' 
        chkWindowsSecurity.Anchor = AnchorStyles.Left
        chkWindowsSecurity.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(chkWindowsSecurity, 2)
        HelpProvider1.SetHelpString(chkWindowsSecurity, "Check this if using Active Directory or accessing on same computer.")
        chkWindowsSecurity.Location = New Point(2, 65)
        chkWindowsSecurity.Margin = New Padding(2)
        chkWindowsSecurity.Name = "chkWindowsSecurity"
        HelpProvider1.SetShowHelp(chkWindowsSecurity, True)
        chkWindowsSecurity.Size = New Size(249, 24)
        chkWindowsSecurity.TabIndex = 4
        chkWindowsSecurity.Text = "Use &Windows Integrated Security"
        chkWindowsSecurity.UseVisualStyleBackColor = True
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Left
        Label2.AutoSize = True
        Label2.Location = New Point(2, 36)
        Label2.Margin = New Padding(2, 0, 2, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(89, 20)
        Label2.TabIndex = 2
        Label2.Text = "&Report Path:"
        ' 
        ' txtPath
        ' 
        txtPath.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.SetColumnSpan(txtPath, 3)
        HelpProvider1.SetHelpString(txtPath, "This identifies the server folder that all reports can be found in like this: ""/Folder/Subfolder/""; if folders are not used, set this to ""/"".")
        txtPath.Location = New Point(103, 33)
        txtPath.Margin = New Padding(2)
        txtPath.Name = "txtPath"
        HelpProvider1.SetShowHelp(txtPath, True)
        txtPath.Size = New Size(436, 27)
        txtPath.TabIndex = 3
        ' 
        ' lblPassword
        ' 
        lblPassword.Anchor = AnchorStyles.Right
        lblPassword.AutoSize = True
        lblPassword.Location = New Point(345, 98)
        lblPassword.Margin = New Padding(2, 0, 2, 0)
        lblPassword.Name = "lblPassword"
        lblPassword.Size = New Size(73, 20)
        lblPassword.TabIndex = 9
        lblPassword.Text = "&Password:"
        ' 
        ' txtPassword
        ' 
        txtPassword.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtPassword, "If not using integrated security, enter the SSRS password.")
        txtPassword.Location = New Point(422, 95)
        txtPassword.Margin = New Padding(2)
        txtPassword.Name = "txtPassword"
        HelpProvider1.SetShowHelp(txtPassword, True)
        txtPassword.Size = New Size(117, 27)
        txtPassword.TabIndex = 10
        txtPassword.UseSystemPasswordChar = True
        ' 
        ' txtTimeout
        ' 
        txtTimeout.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtTimeout, "When server-based reports take longer than this value (in seconds), an error will occur and processing will terminate.")
        txtTimeout.Location = New Point(422, 64)
        txtTimeout.Margin = New Padding(2)
        txtTimeout.Name = "txtTimeout"
        HelpProvider1.SetShowHelp(txtTimeout, True)
        txtTimeout.Size = New Size(117, 27)
        txtTimeout.TabIndex = 6
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Right
        Label3.AutoSize = True
        Label3.Location = New Point(351, 67)
        Label3.Margin = New Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(67, 20)
        Label3.TabIndex = 5
        Label3.Text = "&Timeout:"
        ' 
        ' dgReports
        ' 
        dgReports.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = SystemColors.Control
        DataGridViewCellStyle1.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle1.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.True
        dgReports.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        dgReports.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = SystemColors.Window
        DataGridViewCellStyle2.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle2.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.False
        dgReports.DefaultCellStyle = DataGridViewCellStyle2
        HelpProvider1.SetHelpString(dgReports, "Enter the name of the reports on the report server and/or report directory that you want to access. Always add the .RDL extension to identify report to be loaded from files.")
        dgReports.Location = New Point(2, 426)
        dgReports.Margin = New Padding(2)
        dgReports.Name = "dgReports"
        dgReports.RowHeadersWidth = 51
        HelpProvider1.SetShowHelp(dgReports, True)
        dgReports.Size = New Size(541, 218)
        dgReports.TabIndex = 6
        ' 
        ' txtDirectory
        ' 
        txtDirectory.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtDirectory, "For .RDL files, enter the directory where all SSRS report definitions are stored.")
        txtDirectory.Location = New Point(128, 5)
        txtDirectory.Margin = New Padding(2)
        txtDirectory.Name = "txtDirectory"
        HelpProvider1.SetShowHelp(txtDirectory, True)
        txtDirectory.Size = New Size(327, 27)
        txtDirectory.TabIndex = 2
        ' 
        ' btnBrowse
        ' 
        btnBrowse.AutoSize = True
        btnBrowse.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnBrowse, "Browse to select the report directory. You can optionally add all reports in that directory to your list or select reports indivisually using the 'Select Files...' button.")
        btnBrowse.Location = New Point(459, 2)
        btnBrowse.Margin = New Padding(2)
        btnBrowse.Name = "btnBrowse"
        btnBrowse.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnBrowse, True)
        btnBrowse.Size = New Size(80, 34)
        btnBrowse.TabIndex = 1
        btnBrowse.Text = "&Browse..."
        btnBrowse.UseVisualStyleBackColor = True
        ' 
        ' btnView
        ' 
        btnView.Anchor = AnchorStyles.Left
        btnView.AutoSize = True
        btnView.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnView, "Click this button to view the currently highlighted report.")
        btnView.Location = New Point(213, 2)
        btnView.Margin = New Padding(2)
        btnView.Name = "btnView"
        btnView.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnView, True)
        btnView.Size = New Size(104, 34)
        btnView.TabIndex = 2
        btnView.Text = "&View Report"
        btnView.UseVisualStyleBackColor = True
        ' 
        ' btnEdit
        ' 
        btnEdit.Anchor = AnchorStyles.Left
        btnEdit.AutoSize = True
        btnEdit.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnEdit, "Click this button to edit the currently highlighted report using Microsoft Report Builder 2.0. This application is a separate download and installation.")
        btnEdit.Location = New Point(111, 2)
        btnEdit.Margin = New Padding(2)
        btnEdit.Name = "btnEdit"
        btnEdit.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnEdit, True)
        btnEdit.Size = New Size(98, 34)
        btnEdit.TabIndex = 1
        btnEdit.Text = "&Edit Report"
        btnEdit.UseVisualStyleBackColor = True
        ' 
        ' btnSelect
        ' 
        btnSelect.Anchor = AnchorStyles.Left
        btnSelect.AutoSize = True
        btnSelect.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnSelect, "Select report files in current Report Directory and add names to current row in table.")
        btnSelect.Location = New Point(2, 2)
        btnSelect.Margin = New Padding(2)
        btnSelect.Name = "btnSelect"
        btnSelect.Padding = New Padding(2)
        HelpProvider1.SetShowHelp(btnSelect, True)
        btnSelect.Size = New Size(105, 34)
        btnSelect.TabIndex = 0
        btnSelect.Text = "Select &Files..."
        btnSelect.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.ColumnCount = 1
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.Controls.Add(Label6, 0, 2)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 0, 3)
        TableLayoutPanel2.Controls.Add(Label7, 0, 4)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel3, 0, 5)
        TableLayoutPanel2.Controls.Add(Label8, 0, 7)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel4, 0, 10)
        TableLayoutPanel2.Controls.Add(dgReports, 0, 8)
        TableLayoutPanel2.Controls.Add(txtInfo, 0, 0)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(8, 8)
        TableLayoutPanel2.Margin = New Padding(2)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 11
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 158F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(545, 688)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' Label6
        ' 
        Label6.Anchor = AnchorStyles.None
        Label6.AutoSize = True
        Label6.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label6.Location = New Point(148, 158)
        Label6.Margin = New Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Padding = New Padding(6, 6, 6, 6)
        Label6.Size = New Size(249, 32)
        Label6.TabIndex = 1
        Label6.Text = "Reports Stored on Report Server"
        Label6.Visible = False
        ' 
        ' Label7
        ' 
        Label7.Anchor = AnchorStyles.None
        Label7.AutoSize = True
        Label7.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label7.Location = New Point(165, 318)
        Label7.Margin = New Padding(2, 0, 2, 0)
        Label7.Name = "Label7"
        Label7.Padding = New Padding(6, 6, 6, 6)
        Label7.Size = New Size(215, 32)
        Label7.TabIndex = 3
        Label7.Text = "RDL Reports Stored on Disk"
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel3.AutoSize = True
        TableLayoutPanel3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel3.ColumnCount = 3
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.Controls.Add(Label4, 0, 0)
        TableLayoutPanel3.Controls.Add(txtDirectory, 1, 0)
        TableLayoutPanel3.Controls.Add(btnBrowse, 2, 0)
        TableLayoutPanel3.Location = New Point(2, 352)
        TableLayoutPanel3.Margin = New Padding(2)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 1
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.Size = New Size(541, 38)
        TableLayoutPanel3.TabIndex = 4
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Left
        Label4.AutoSize = True
        Label4.Location = New Point(2, 9)
        Label4.Margin = New Padding(2, 0, 2, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(122, 20)
        Label4.TabIndex = 0
        Label4.Text = "Report &Directory:"
        ' 
        ' Label8
        ' 
        Label8.Anchor = AnchorStyles.None
        Label8.AutoSize = True
        Label8.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label8.Location = New Point(151, 392)
        Label8.Margin = New Padding(2, 0, 2, 0)
        Label8.Name = "Label8"
        Label8.Padding = New Padding(6, 6, 6, 6)
        Label8.Size = New Size(243, 32)
        Label8.TabIndex = 5
        Label8.Text = "Report Names and Descriptions"
        ' 
        ' TableLayoutPanel4
        ' 
        TableLayoutPanel4.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel4.AutoSize = True
        TableLayoutPanel4.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel4.ColumnCount = 6
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.Controls.Add(btnSelect, 0, 0)
        TableLayoutPanel4.Controls.Add(btnCancel, 5, 0)
        TableLayoutPanel4.Controls.Add(btnEdit, 1, 0)
        TableLayoutPanel4.Controls.Add(btnOK, 4, 0)
        TableLayoutPanel4.Controls.Add(btnView, 2, 0)
        TableLayoutPanel4.Location = New Point(2, 648)
        TableLayoutPanel4.Margin = New Padding(2)
        TableLayoutPanel4.Name = "TableLayoutPanel4"
        TableLayoutPanel4.RowCount = 1
        TableLayoutPanel4.RowStyles.Add(New RowStyle())
        TableLayoutPanel4.Size = New Size(541, 38)
        TableLayoutPanel4.TabIndex = 7
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.Right
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(448, 2)
        btnCancel.Margin = New Padding(2)
        btnCancel.Name = "btnCancel"
        btnCancel.Padding = New Padding(2)
        btnCancel.Size = New Size(91, 34)
        btnCancel.TabIndex = 4
        btnCancel.Text = "   Cancel   "
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' btnOK
        ' 
        btnOK.Anchor = AnchorStyles.Right
        btnOK.AutoSize = True
        btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOK.DialogResult = DialogResult.OK
        btnOK.Location = New Point(345, 2)
        btnOK.Margin = New Padding(2)
        btnOK.Name = "btnOK"
        btnOK.Padding = New Padding(2)
        btnOK.Size = New Size(99, 34)
        btnOK.TabIndex = 3
        btnOK.Text = "       OK       "
        btnOK.UseVisualStyleBackColor = True
        ' 
        ' txtInfo
        ' 
        txtInfo.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        txtInfo.BackColor = SystemColors.Info
        txtInfo.Location = New Point(2, 2)
        txtInfo.Margin = New Padding(2)
        txtInfo.Multiline = True
        txtInfo.Name = "txtInfo"
        txtInfo.ScrollBars = ScrollBars.Vertical
        txtInfo.Size = New Size(541, 154)
        txtInfo.TabIndex = 8
        txtInfo.Text = resources.GetString("txtInfo.Text")
        ' 
        ' frmConfig
        ' 
        AcceptButton = btnOK
        AutoScaleDimensions = New SizeF(120F, 120F)
        AutoScaleMode = AutoScaleMode.Dpi
        CancelButton = btnCancel
        ClientSize = New Size(561, 704)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F)
        HelpButton = True
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(2)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(577, 496)
        Name = "frmConfig"
        Padding = New Padding(8, 8, 8, 8)
        ShowInTaskbar = False
        SizeGripStyle = SizeGripStyle.Show
        StartPosition = FormStartPosition.CenterParent
        Text = "Configure Report Builder"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        CType(dgReports, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        TableLayoutPanel4.ResumeLayout(False)
        TableLayoutPanel4.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtServer As TextBox
    Friend WithEvents txtPath As TextBox
    Friend WithEvents txtUserName As TextBox
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents lblUserName As Label
    Friend WithEvents lblPassword As Label
    Friend WithEvents chkWindowsSecurity As CheckBox
    Friend WithEvents dgReports As DataGridView
    Friend WithEvents Label3 As Label
    Friend WithEvents txtTimeout As TextBox
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents txtDirectory As TextBox
    Friend WithEvents btnBrowse As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtInfo As TextBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents btnSelect As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnEdit As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents btnView As Button
End Class
