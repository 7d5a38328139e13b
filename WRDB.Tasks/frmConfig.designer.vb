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
        components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        TableLayoutPanel6 = New TableLayoutPanel()
        chkActivate = New CheckBox()
        TableLayoutPanel1 = New TableLayoutPanel()
        btnOK = New Button()
        btnSend = New Button()
        btnCancel = New Button()
        lblMessage = New Label()
        lblInfo = New Label()
        chkAutoStart = New CheckBox()
        chkHideProgress = New CheckBox()
        chkHideBalloons = New CheckBox()
        Label5 = New Label()
        tblEMail = New TableLayoutPanel()
        txtRecipientList = New TextBox()
        Label12 = New Label()
        btnEMailHelp = New Button()
        tblUsernameMail = New TableLayoutPanel()
        Label3 = New Label()
        Label4 = New Label()
        txtMailUsername = New TextBox()
        txtMailPassword = New TextBox()
        txtMailURL = New TextBox()
        chkWindowsSecurity = New CheckBox()
        Label2 = New Label()
        txtPort = New TextBox()
        Label1 = New Label()
        tblTeams = New TableLayoutPanel()
        Label6 = New Label()
        txtTeamsURL = New TextBox()
        btnTeamsHelp = New Button()
        btnTeamsClear = New Button()
        cboMessageType = New ComboBox()
        ToolTip1 = New ToolTip(components)
        TableLayoutPanel6.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        tblEMail.SuspendLayout()
        tblUsernameMail.SuspendLayout()
        tblTeams.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel6
        ' 
        TableLayoutPanel6.AutoSize = True
        TableLayoutPanel6.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel6.ColumnCount = 2
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel6.Controls.Add(chkActivate, 0, 2)
        TableLayoutPanel6.Controls.Add(TableLayoutPanel1, 0, 9)
        TableLayoutPanel6.Controls.Add(lblInfo, 0, 1)
        TableLayoutPanel6.Controls.Add(chkAutoStart, 0, 7)
        TableLayoutPanel6.Controls.Add(chkHideProgress, 0, 5)
        TableLayoutPanel6.Controls.Add(chkHideBalloons, 0, 6)
        TableLayoutPanel6.Controls.Add(Label5, 0, 0)
        TableLayoutPanel6.Controls.Add(tblEMail, 0, 3)
        TableLayoutPanel6.Controls.Add(tblTeams, 0, 4)
        TableLayoutPanel6.Controls.Add(cboMessageType, 1, 2)
        TableLayoutPanel6.Dock = DockStyle.Fill
        TableLayoutPanel6.Location = New Point(6, 6)
        TableLayoutPanel6.Name = "TableLayoutPanel6"
        TableLayoutPanel6.RowCount = 10
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.Size = New Size(776, 635)
        TableLayoutPanel6.TabIndex = 0
        ' 
        ' chkActivate
        ' 
        chkActivate.Anchor = AnchorStyles.Left
        chkActivate.AutoSize = True
        chkActivate.Location = New Point(3, 156)
        chkActivate.Name = "chkActivate"
        chkActivate.Size = New Size(247, 19)
        chkActivate.TabIndex = 2
        chkActivate.Text = "&Activate Automatic Error Reporting Using:"
        ToolTip1.SetToolTip(chkActivate, "Uncheck to disable automatic error reporting")
        chkActivate.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 4
        TableLayoutPanel6.SetColumnSpan(TableLayoutPanel1, 2)
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(btnOK, 2, 0)
        TableLayoutPanel1.Controls.Add(btnSend, 0, 0)
        TableLayoutPanel1.Controls.Add(btnCancel, 3, 0)
        TableLayoutPanel1.Controls.Add(lblMessage, 1, 0)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(3, 543)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(770, 89)
        TableLayoutPanel1.TabIndex = 9
        ' 
        ' btnOK
        ' 
        btnOK.Anchor = AnchorStyles.None
        btnOK.AutoSize = True
        btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOK.DialogResult = DialogResult.OK
        btnOK.Location = New Point(651, 32)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(57, 25)
        btnOK.TabIndex = 2
        btnOK.Text = "    OK    "
        btnOK.UseVisualStyleBackColor = True
        ' 
        ' btnSend
        ' 
        btnSend.Anchor = AnchorStyles.None
        btnSend.AutoSize = True
        btnSend.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnSend.Location = New Point(3, 32)
        btnSend.Name = "btnSend"
        btnSend.Size = New Size(116, 25)
        btnSend.TabIndex = 0
        btnSend.Text = "Send &Test Message"
        ToolTip1.SetToolTip(btnSend, "Send a test message to the list of email recipients")
        btnSend.UseVisualStyleBackColor = True
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.None
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(714, 32)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(53, 25)
        btnCancel.TabIndex = 3
        btnCancel.Text = "Cancel"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' lblMessage
        ' 
        lblMessage.Anchor = AnchorStyles.Left
        lblMessage.AutoSize = True
        lblMessage.Location = New Point(125, 37)
        lblMessage.Name = "lblMessage"
        lblMessage.Size = New Size(195, 15)
        lblMessage.TabIndex = 1
        lblMessage.Text = "Sending message; please stand by..."
        lblMessage.Visible = False
        ' 
        ' lblInfo
        ' 
        lblInfo.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lblInfo.AutoEllipsis = True
        lblInfo.BackColor = SystemColors.Info
        lblInfo.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel6.SetColumnSpan(lblInfo, 2)
        lblInfo.Location = New Point(3, 31)
        lblInfo.Name = "lblInfo"
        lblInfo.Size = New Size(770, 120)
        lblInfo.TabIndex = 1
        lblInfo.Text = resources.GetString("lblInfo.Text")
        lblInfo.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' chkAutoStart
        ' 
        chkAutoStart.AutoSize = True
        TableLayoutPanel6.SetColumnSpan(chkAutoStart, 2)
        chkAutoStart.Location = New Point(3, 508)
        chkAutoStart.Name = "chkAutoStart"
        chkAutoStart.Padding = New Padding(0, 10, 0, 0)
        chkAutoStart.Size = New Size(371, 29)
        chkAutoStart.TabIndex = 8
        chkAutoStart.Text = "Automatically start WRDB Tasks when &Windows or WRDB restarts."
        chkAutoStart.UseVisualStyleBackColor = True
        ' 
        ' chkHideProgress
        ' 
        chkHideProgress.AutoSize = True
        TableLayoutPanel6.SetColumnSpan(chkHideProgress, 2)
        chkHideProgress.Location = New Point(3, 438)
        chkHideProgress.Name = "chkHideProgress"
        chkHideProgress.Padding = New Padding(0, 10, 0, 0)
        chkHideProgress.Size = New Size(321, 29)
        chkHideProgress.TabIndex = 6
        chkHideProgress.Text = "Always &hide progress form during imports and backups."
        ToolTip1.SetToolTip(chkHideProgress, resources.GetString("chkHideProgress.ToolTip"))
        chkHideProgress.UseVisualStyleBackColor = True
        ' 
        ' chkHideBalloons
        ' 
        chkHideBalloons.AutoSize = True
        TableLayoutPanel6.SetColumnSpan(chkHideBalloons, 2)
        chkHideBalloons.Enabled = False
        chkHideBalloons.Location = New Point(3, 473)
        chkHideBalloons.Name = "chkHideBalloons"
        chkHideBalloons.Padding = New Padding(0, 10, 0, 0)
        chkHideBalloons.Size = New Size(344, 29)
        chkHideBalloons.TabIndex = 7
        chkHideBalloons.Text = "Always hide notification &balloons when tasks begin and end."
        ToolTip1.SetToolTip(chkHideBalloons, "By default, these appear when the Dashboard is not used.")
        chkHideBalloons.UseVisualStyleBackColor = True
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Top
        Label5.AutoSize = True
        TableLayoutPanel6.SetColumnSpan(Label5, 2)
        Label5.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label5.Location = New Point(242, 0)
        Label5.Name = "Label5"
        Label5.Padding = New Padding(8)
        Label5.Size = New Size(292, 31)
        Label5.TabIndex = 0
        Label5.Text = "EMail Configuration for Error Message Reporting"
        ' 
        ' tblEMail
        ' 
        tblEMail.AutoSize = True
        tblEMail.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tblEMail.ColumnCount = 3
        TableLayoutPanel6.SetColumnSpan(tblEMail, 2)
        tblEMail.ColumnStyles.Add(New ColumnStyle())
        tblEMail.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        tblEMail.ColumnStyles.Add(New ColumnStyle())
        tblEMail.Controls.Add(txtRecipientList, 1, 4)
        tblEMail.Controls.Add(Label12, 0, 0)
        tblEMail.Controls.Add(btnEMailHelp, 2, 4)
        tblEMail.Controls.Add(tblUsernameMail, 0, 3)
        tblEMail.Controls.Add(txtMailURL, 1, 0)
        tblEMail.Controls.Add(chkWindowsSecurity, 0, 2)
        tblEMail.Controls.Add(Label2, 0, 1)
        tblEMail.Controls.Add(txtPort, 1, 1)
        tblEMail.Controls.Add(Label1, 0, 4)
        tblEMail.Dock = DockStyle.Fill
        tblEMail.Location = New Point(3, 183)
        tblEMail.Name = "tblEMail"
        tblEMail.Padding = New Padding(0, 10, 0, 0)
        tblEMail.RowCount = 5
        tblEMail.RowStyles.Add(New RowStyle())
        tblEMail.RowStyles.Add(New RowStyle())
        tblEMail.RowStyles.Add(New RowStyle())
        tblEMail.RowStyles.Add(New RowStyle())
        tblEMail.RowStyles.Add(New RowStyle())
        tblEMail.Size = New Size(770, 162)
        tblEMail.TabIndex = 4
        ' 
        ' txtRecipientList
        ' 
        txtRecipientList.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtRecipientList.Location = New Point(218, 135)
        txtRecipientList.Name = "txtRecipientList"
        txtRecipientList.Size = New Size(521, 23)
        txtRecipientList.TabIndex = 7
        txtRecipientList.Text = "recipient@customer.example"
        ToolTip1.SetToolTip(txtRecipientList, "List of email recipients (comma-separated)")
        ' 
        ' Label12
        ' 
        Label12.Anchor = AnchorStyles.Left
        Label12.AutoSize = True
        Label12.Location = New Point(3, 17)
        Label12.Name = "Label12"
        Label12.Size = New Size(209, 15)
        Label12.TabIndex = 0
        Label12.Text = "&Outgoing Mail Server Address (SMTP):"
        ' 
        ' btnEMailHelp
        ' 
        btnEMailHelp.AutoSize = True
        btnEMailHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnEMailHelp.Location = New Point(745, 134)
        btnEMailHelp.Name = "btnEMailHelp"
        btnEMailHelp.Size = New Size(22, 25)
        btnEMailHelp.TabIndex = 8
        btnEMailHelp.Text = "?"
        btnEMailHelp.UseVisualStyleBackColor = True
        ' 
        ' tblUsernameMail
        ' 
        tblUsernameMail.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tblUsernameMail.ColumnCount = 5
        tblEMail.SetColumnSpan(tblUsernameMail, 3)
        tblUsernameMail.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 90F))
        tblUsernameMail.ColumnStyles.Add(New ColumnStyle())
        tblUsernameMail.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tblUsernameMail.ColumnStyles.Add(New ColumnStyle())
        tblUsernameMail.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tblUsernameMail.Controls.Add(Label3, 1, 0)
        tblUsernameMail.Controls.Add(Label4, 3, 0)
        tblUsernameMail.Controls.Add(txtMailUsername, 2, 0)
        tblUsernameMail.Controls.Add(txtMailPassword, 4, 0)
        tblUsernameMail.Location = New Point(3, 96)
        tblUsernameMail.Name = "tblUsernameMail"
        tblUsernameMail.RowCount = 1
        tblUsernameMail.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        tblUsernameMail.Size = New Size(764, 32)
        tblUsernameMail.TabIndex = 5
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Left
        Label3.AutoSize = True
        Label3.Location = New Point(93, 8)
        Label3.Name = "Label3"
        Label3.Size = New Size(63, 15)
        Label3.TabIndex = 0
        Label3.Text = "Userna&me:"
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Left
        Label4.AutoSize = True
        Label4.Location = New Point(431, 8)
        Label4.Name = "Label4"
        Label4.Size = New Size(60, 15)
        Label4.TabIndex = 2
        Label4.Text = "Pass&word:"
        ' 
        ' txtMailUsername
        ' 
        txtMailUsername.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtMailUsername.Location = New Point(162, 4)
        txtMailUsername.Name = "txtMailUsername"
        txtMailUsername.Size = New Size(263, 23)
        txtMailUsername.TabIndex = 1
        txtMailUsername.Text = "reports@mailhost.example"
        ToolTip1.SetToolTip(txtMailUsername, "Outgoing mailbox user name (also email address of sender)")
        ' 
        ' txtMailPassword
        ' 
        txtMailPassword.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        txtMailPassword.Location = New Point(497, 4)
        txtMailPassword.Name = "txtMailPassword"
        txtMailPassword.Size = New Size(264, 23)
        txtMailPassword.TabIndex = 3
        txtMailPassword.Text = "PASSWORD_PLACEHOLDER"
        ToolTip1.SetToolTip(txtMailPassword, "Outgoing mailbox password")
        txtMailPassword.UseSystemPasswordChar = True
        ' 
        ' txtMailURL
        ' 
        txtMailURL.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        tblEMail.SetColumnSpan(txtMailURL, 2)
        txtMailURL.Location = New Point(218, 13)
        txtMailURL.Name = "txtMailURL"
        txtMailURL.Size = New Size(549, 23)
        txtMailURL.TabIndex = 1
        txtMailURL.Text = "smtp.ionos.com"
        ToolTip1.SetToolTip(txtMailURL, "URL for outgoing mail server")
        ' 
        ' chkWindowsSecurity
        ' 
        chkWindowsSecurity.Anchor = AnchorStyles.Left
        chkWindowsSecurity.AutoSize = True
        tblEMail.SetColumnSpan(chkWindowsSecurity, 2)
        chkWindowsSecurity.Location = New Point(3, 71)
        chkWindowsSecurity.Name = "chkWindowsSecurity"
        chkWindowsSecurity.Size = New Size(199, 19)
        chkWindowsSecurity.TabIndex = 4
        chkWindowsSecurity.Text = "&Use Windows Integrated Security"
        ToolTip1.SetToolTip(chkWindowsSecurity, "If checked, will use current computer login credentials for outgoing mail server account")
        chkWindowsSecurity.UseVisualStyleBackColor = True
        chkWindowsSecurity.Visible = False
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Left
        Label2.AutoSize = True
        Label2.Location = New Point(3, 46)
        Label2.Name = "Label2"
        Label2.Size = New Size(155, 15)
        Label2.TabIndex = 2
        Label2.Text = "&Port for SSL/TLS Encryption:"
        ' 
        ' txtPort
        ' 
        txtPort.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        tblEMail.SetColumnSpan(txtPort, 2)
        txtPort.Location = New Point(218, 42)
        txtPort.Name = "txtPort"
        txtPort.Size = New Size(549, 23)
        txtPort.TabIndex = 3
        txtPort.Text = "587"
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left
        Label1.AutoSize = True
        Label1.Location = New Point(3, 139)
        Label1.Name = "Label1"
        Label1.Size = New Size(131, 15)
        Label1.TabIndex = 6
        Label1.Text = "&List of EMail Recipients:"
        ' 
        ' tblTeams
        ' 
        tblTeams.AutoSize = True
        tblTeams.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tblTeams.ColumnCount = 4
        TableLayoutPanel6.SetColumnSpan(tblTeams, 2)
        tblTeams.ColumnStyles.Add(New ColumnStyle())
        tblTeams.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        tblTeams.ColumnStyles.Add(New ColumnStyle())
        tblTeams.ColumnStyles.Add(New ColumnStyle())
        tblTeams.Controls.Add(Label6, 0, 0)
        tblTeams.Controls.Add(txtTeamsURL, 1, 0)
        tblTeams.Controls.Add(btnTeamsHelp, 3, 0)
        tblTeams.Controls.Add(btnTeamsClear, 2, 0)
        tblTeams.Dock = DockStyle.Fill
        tblTeams.Location = New Point(3, 351)
        tblTeams.Name = "tblTeams"
        tblTeams.Padding = New Padding(0, 10, 0, 0)
        tblTeams.RowCount = 1
        tblTeams.RowStyles.Add(New RowStyle())
        tblTeams.Size = New Size(770, 81)
        tblTeams.TabIndex = 5
        ' 
        ' Label6
        ' 
        Label6.Anchor = AnchorStyles.Left
        Label6.AutoSize = True
        Label6.Location = New Point(3, 38)
        Label6.Name = "Label6"
        Label6.Size = New Size(68, 15)
        Label6.TabIndex = 0
        Label6.Text = "&Teams URL:"
        ' 
        ' txtTeamsURL
        ' 
        txtTeamsURL.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        txtTeamsURL.Location = New Point(77, 13)
        txtTeamsURL.Multiline = True
        txtTeamsURL.Name = "txtTeamsURL"
        txtTeamsURL.ScrollBars = ScrollBars.Vertical
        txtTeamsURL.Size = New Size(634, 65)
        txtTeamsURL.TabIndex = 2
        ' 
        ' btnTeamsHelp
        ' 
        btnTeamsHelp.Anchor = AnchorStyles.None
        btnTeamsHelp.AutoSize = True
        btnTeamsHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnTeamsHelp.Location = New Point(745, 33)
        btnTeamsHelp.Name = "btnTeamsHelp"
        btnTeamsHelp.Size = New Size(22, 25)
        btnTeamsHelp.TabIndex = 3
        btnTeamsHelp.Text = "?"
        ToolTip1.SetToolTip(btnTeamsHelp, "Get help on retrieving Teams URL.")
        btnTeamsHelp.UseVisualStyleBackColor = True
        ' 
        ' btnTeamsClear
        ' 
        btnTeamsClear.Anchor = AnchorStyles.None
        btnTeamsClear.AutoSize = True
        btnTeamsClear.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnTeamsClear.Image = CType(resources.GetObject("btnTeamsClear.Image"), Image)
        btnTeamsClear.Location = New Point(717, 34)
        btnTeamsClear.Name = "btnTeamsClear"
        btnTeamsClear.Size = New Size(22, 22)
        btnTeamsClear.TabIndex = 1
        ToolTip1.SetToolTip(btnTeamsClear, "Clear current contents of Teams URL")
        btnTeamsClear.UseVisualStyleBackColor = True
        ' 
        ' cboMessageType
        ' 
        cboMessageType.DropDownStyle = ComboBoxStyle.DropDownList
        cboMessageType.FormattingEnabled = True
        cboMessageType.Items.AddRange(New Object() {"EMail", "Teams"})
        cboMessageType.Location = New Point(256, 154)
        cboMessageType.Name = "cboMessageType"
        cboMessageType.Size = New Size(91, 23)
        cboMessageType.TabIndex = 3
        ' 
        ' frmConfig
        ' 
        AcceptButton = btnOK
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = btnCancel
        ClientSize = New Size(788, 647)
        ControlBox = False
        Controls.Add(TableLayoutPanel6)
        Font = New Font("Segoe UI", 9F)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Name = "frmConfig"
        Padding = New Padding(6)
        StartPosition = FormStartPosition.CenterParent
        Text = "Configure WRDB Tasks"
        TableLayoutPanel6.ResumeLayout(False)
        TableLayoutPanel6.PerformLayout()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        tblEMail.ResumeLayout(False)
        tblEMail.PerformLayout()
        tblUsernameMail.ResumeLayout(False)
        tblUsernameMail.PerformLayout()
        tblTeams.ResumeLayout(False)
        tblTeams.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label12 As Label
    Friend WithEvents tblUsernameMail As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtMailUsername As TextBox
    Friend WithEvents txtMailPassword As TextBox
    Friend WithEvents chkWindowsSecurity As CheckBox
    Friend WithEvents txtMailURL As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtRecipientList As TextBox
    Friend WithEvents chkActivate As CheckBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblInfo As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtPort As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents chkHideProgress As CheckBox
    Friend WithEvents chkHideBalloons As CheckBox
    Friend WithEvents tblEMail As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnOK As Button
    Friend WithEvents btnSend As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblMessage As Label
    Friend WithEvents tblTeams As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents txtTeamsURL As TextBox
    Friend WithEvents chkAutoStart As CheckBox
    Friend WithEvents cboMessageType As ComboBox
    Friend WithEvents btnTeamsHelp As Button
    Friend WithEvents btnEMailHelp As Button
    Friend WithEvents btnTeamsClear As Button

End Class
