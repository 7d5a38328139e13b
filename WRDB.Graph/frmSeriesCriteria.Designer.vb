<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSeriesCriteria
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
        TableLayoutPanel2 = New TableLayoutPanel()
        Label6 = New Label()
        txtWidthMin = New TextBox()
        txtWidthMax = New TextBox()
        txtDepthMin = New TextBox()
        txtDepthMax = New TextBox()
        dtMin = New DateTimePicker()
        dtMax = New DateTimePicker()
        lblNumRecords = New Label()
        TableLayoutPanel1 = New TableLayoutPanel()
        btnHelp = New Button()
        btnOK = New Button()
        btnCancel = New Button()
        btnSelectAll = New Button()
        TableLayoutPanel6 = New TableLayoutPanel()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        Label4 = New Label()
        lstCCodes = New ListBox()
        lstLCodes = New ListBox()
        lstSCodes = New ListBox()
        lstQCodes = New ListBox()
        Label5 = New Label()
        Label7 = New Label()
        HelpProvider1 = New HelpProvider()
        TableLayoutPanel2.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel6.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.Controls.Add(Label6, 0, 0)
        TableLayoutPanel2.Controls.Add(txtWidthMin, 0, 5)
        TableLayoutPanel2.Controls.Add(txtWidthMax, 1, 5)
        TableLayoutPanel2.Controls.Add(txtDepthMin, 0, 3)
        TableLayoutPanel2.Controls.Add(txtDepthMax, 1, 3)
        TableLayoutPanel2.Controls.Add(dtMin, 0, 1)
        TableLayoutPanel2.Controls.Add(dtMax, 1, 1)
        TableLayoutPanel2.Controls.Add(lblNumRecords, 0, 7)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 0, 8)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel6, 0, 6)
        TableLayoutPanel2.Controls.Add(Label5, 0, 2)
        TableLayoutPanel2.Controls.Add(Label7, 0, 4)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(8, 8)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 9
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(362, 305)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' Label6
        ' 
        Label6.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Label6.AutoSize = True
        TableLayoutPanel2.SetColumnSpan(Label6, 2)
        Label6.Font = New Font("Segoe UI", 9F, FontStyle.Underline, GraphicsUnit.Point)
        Label6.Location = New Point(3, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(356, 15)
        Label6.TabIndex = 0
        Label6.Text = "&Date Range:"
        Label6.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' txtWidthMin
        ' 
        txtWidthMin.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtWidthMin, "Note that records having NULL values in this field are assumed to have a value of 0.0.")
        txtWidthMin.Location = New Point(3, 106)
        txtWidthMin.Name = "txtWidthMin"
        HelpProvider1.SetShowHelp(txtWidthMin, True)
        txtWidthMin.Size = New Size(175, 23)
        txtWidthMin.TabIndex = 7
        ' 
        ' txtWidthMax
        ' 
        txtWidthMax.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtWidthMax, "Note that records having NULL values in this field are assumed to have a value of 0.0.")
        txtWidthMax.Location = New Point(184, 106)
        txtWidthMax.Name = "txtWidthMax"
        HelpProvider1.SetShowHelp(txtWidthMax, True)
        txtWidthMax.Size = New Size(175, 23)
        txtWidthMax.TabIndex = 8
        ' 
        ' txtDepthMin
        ' 
        txtDepthMin.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtDepthMin, "Note that records having NULL values in this field are assumed to have a value of 0.0.")
        txtDepthMin.Location = New Point(3, 62)
        txtDepthMin.Name = "txtDepthMin"
        HelpProvider1.SetShowHelp(txtDepthMin, True)
        txtDepthMin.Size = New Size(175, 23)
        txtDepthMin.TabIndex = 4
        ' 
        ' txtDepthMax
        ' 
        txtDepthMax.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtDepthMax, "Note that records having NULL values in this field are assumed to have a value of 0.0.")
        txtDepthMax.Location = New Point(184, 62)
        txtDepthMax.Name = "txtDepthMax"
        HelpProvider1.SetShowHelp(txtDepthMax, True)
        txtDepthMax.Size = New Size(175, 23)
        txtDepthMax.TabIndex = 5
        ' 
        ' dtMin
        ' 
        dtMin.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        dtMin.Format = DateTimePickerFormat.Short
        dtMin.Location = New Point(3, 18)
        dtMin.Name = "dtMin"
        dtMin.Size = New Size(175, 23)
        dtMin.TabIndex = 1
        ' 
        ' dtMax
        ' 
        dtMax.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        dtMax.Format = DateTimePickerFormat.Short
        dtMax.Location = New Point(184, 18)
        dtMax.Name = "dtMax"
        dtMax.Size = New Size(175, 23)
        dtMax.TabIndex = 2
        ' 
        ' lblNumRecords
        ' 
        lblNumRecords.Anchor = AnchorStyles.Left
        lblNumRecords.AutoSize = True
        TableLayoutPanel2.SetColumnSpan(lblNumRecords, 2)
        lblNumRecords.Location = New Point(3, 248)
        lblNumRecords.Margin = New Padding(3, 5, 3, 5)
        lblNumRecords.Name = "lblNumRecords"
        lblNumRecords.Size = New Size(216, 15)
        lblNumRecords.TabIndex = 10
        lblNumRecords.Text = "Criteria based on selection of ~ records."
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.ColumnCount = 5
        TableLayoutPanel2.SetColumnSpan(TableLayoutPanel1, 2)
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(btnHelp, 0, 0)
        TableLayoutPanel1.Controls.Add(btnOK, 3, 0)
        TableLayoutPanel1.Controls.Add(btnCancel, 4, 0)
        TableLayoutPanel1.Controls.Add(btnSelectAll, 1, 0)
        TableLayoutPanel1.Location = New Point(3, 271)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(356, 31)
        TableLayoutPanel1.TabIndex = 11
        ' 
        ' btnHelp
        ' 
        btnHelp.Anchor = AnchorStyles.None
        btnHelp.AutoSize = True
        btnHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnHelp.Image = My.Resources.Resources.Help
        btnHelp.ImageAlign = ContentAlignment.MiddleLeft
        btnHelp.Location = New Point(3, 3)
        btnHelp.Name = "btnHelp"
        btnHelp.Size = New Size(66, 25)
        btnHelp.TabIndex = 1
        btnHelp.Text = "     &Help   "
        btnHelp.UseVisualStyleBackColor = True
        ' 
        ' btnOK
        ' 
        btnOK.Anchor = AnchorStyles.None
        btnOK.AutoSize = True
        btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOK.DialogResult = DialogResult.OK
        btnOK.Location = New Point(237, 3)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(57, 25)
        btnOK.TabIndex = 2
        btnOK.Text = "    OK    "
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.None
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(300, 3)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(53, 25)
        btnCancel.TabIndex = 3
        btnCancel.Text = "Cancel"
        ' 
        ' btnSelectAll
        ' 
        btnSelectAll.Anchor = AnchorStyles.None
        btnSelectAll.AutoSize = True
        btnSelectAll.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnSelectAll.Location = New Point(75, 3)
        btnSelectAll.Name = "btnSelectAll"
        btnSelectAll.Size = New Size(65, 25)
        btnSelectAll.TabIndex = 0
        btnSelectAll.Text = "Select &All"
        btnSelectAll.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel6
        ' 
        TableLayoutPanel6.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel6.ColumnCount = 4
        TableLayoutPanel2.SetColumnSpan(TableLayoutPanel6, 2)
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25F))
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25F))
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25F))
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25F))
        TableLayoutPanel6.Controls.Add(Label1, 0, 0)
        TableLayoutPanel6.Controls.Add(Label2, 1, 0)
        TableLayoutPanel6.Controls.Add(Label3, 2, 0)
        TableLayoutPanel6.Controls.Add(Label4, 3, 0)
        TableLayoutPanel6.Controls.Add(lstCCodes, 0, 1)
        TableLayoutPanel6.Controls.Add(lstLCodes, 1, 1)
        TableLayoutPanel6.Controls.Add(lstSCodes, 2, 1)
        TableLayoutPanel6.Controls.Add(lstQCodes, 3, 1)
        TableLayoutPanel6.Location = New Point(3, 135)
        TableLayoutPanel6.Name = "TableLayoutPanel6"
        TableLayoutPanel6.RowCount = 2
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.RowStyles.Add(New RowStyle(SizeType.Absolute, 23F))
        TableLayoutPanel6.Size = New Size(356, 105)
        TableLayoutPanel6.TabIndex = 9
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.None
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI", 9F, FontStyle.Underline, GraphicsUnit.Point)
        Label1.Location = New Point(19, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(51, 15)
        Label1.TabIndex = 0
        Label1.Text = "&CCodes:"
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.None
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI", 9F, FontStyle.Underline, GraphicsUnit.Point)
        Label2.Location = New Point(109, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(49, 15)
        Label2.TabIndex = 1
        Label2.Text = "&LCodes:"
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.None
        Label3.AutoSize = True
        Label3.Font = New Font("Segoe UI", 9F, FontStyle.Underline, GraphicsUnit.Point)
        Label3.Location = New Point(198, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(49, 15)
        Label3.TabIndex = 2
        Label3.Text = "&SCodes:"
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.None
        Label4.AutoSize = True
        Label4.Font = New Font("Segoe UI", 9F, FontStyle.Underline, GraphicsUnit.Point)
        Label4.Location = New Point(285, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(52, 15)
        Label4.TabIndex = 3
        Label4.Text = "&QCodes:"
        ' 
        ' lstCCodes
        ' 
        lstCCodes.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lstCCodes.FormattingEnabled = True
        lstCCodes.IntegralHeight = False
        lstCCodes.ItemHeight = 15
        lstCCodes.Location = New Point(3, 18)
        lstCCodes.Name = "lstCCodes"
        lstCCodes.Size = New Size(83, 84)
        lstCCodes.TabIndex = 4
        ' 
        ' lstLCodes
        ' 
        lstLCodes.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lstLCodes.FormattingEnabled = True
        lstLCodes.IntegralHeight = False
        lstLCodes.ItemHeight = 15
        lstLCodes.Location = New Point(92, 18)
        lstLCodes.Name = "lstLCodes"
        lstLCodes.Size = New Size(83, 84)
        lstLCodes.TabIndex = 5
        ' 
        ' lstSCodes
        ' 
        lstSCodes.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lstSCodes.FormattingEnabled = True
        lstSCodes.IntegralHeight = False
        lstSCodes.ItemHeight = 15
        lstSCodes.Location = New Point(181, 18)
        lstSCodes.Name = "lstSCodes"
        lstSCodes.Size = New Size(83, 84)
        lstSCodes.TabIndex = 6
        ' 
        ' lstQCodes
        ' 
        lstQCodes.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lstQCodes.FormattingEnabled = True
        lstQCodes.IntegralHeight = False
        lstQCodes.ItemHeight = 15
        lstQCodes.Location = New Point(270, 18)
        lstQCodes.Name = "lstQCodes"
        lstQCodes.Size = New Size(83, 84)
        lstQCodes.TabIndex = 7
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Label5.AutoSize = True
        TableLayoutPanel2.SetColumnSpan(Label5, 2)
        Label5.Font = New Font("Segoe UI", 9F, FontStyle.Underline, GraphicsUnit.Point)
        Label5.Location = New Point(3, 44)
        Label5.Name = "Label5"
        Label5.Size = New Size(356, 15)
        Label5.TabIndex = 3
        Label5.Text = "D&epth Range:"
        Label5.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label7
        ' 
        Label7.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Label7.AutoSize = True
        TableLayoutPanel2.SetColumnSpan(Label7, 2)
        Label7.Font = New Font("Segoe UI", 9F, FontStyle.Underline, GraphicsUnit.Point)
        Label7.Location = New Point(3, 88)
        Label7.Name = "Label7"
        Label7.Size = New Size(356, 15)
        Label7.TabIndex = 6
        Label7.Text = "&Width Range:"
        Label7.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' frmSeriesCriteria
        ' 
        AcceptButton = btnOK
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        CancelButton = btnCancel
        ClientSize = New Size(378, 321)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point)
        HelpButton = True
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(394, 360)
        Name = "frmSeriesCriteria"
        Padding = New Padding(8)
        ShowIcon = False
        ShowInTaskbar = False
        SizeGripStyle = SizeGripStyle.Show
        StartPosition = FormStartPosition.CenterParent
        Text = "More Series Criteria"
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel6.ResumeLayout(False)
        TableLayoutPanel6.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dtMin As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtMax As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDepthMin As System.Windows.Forms.TextBox
    Friend WithEvents txtDepthMax As System.Windows.Forms.TextBox
    Friend WithEvents txtWidthMax As System.Windows.Forms.TextBox
    Friend WithEvents txtWidthMin As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lstCCodes As System.Windows.Forms.ListBox
    Friend WithEvents lstLCodes As System.Windows.Forms.ListBox
    Friend WithEvents lstSCodes As System.Windows.Forms.ListBox
    Friend WithEvents lstQCodes As System.Windows.Forms.ListBox
    Friend WithEvents lblNumRecords As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSelectAll As Button
End Class
