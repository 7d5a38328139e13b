<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportMult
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmExportMult))
        TableLayoutPanel1 = New TableLayoutPanel()
        OK_Button = New Button()
        Cancel_Button = New Button()
        TableLayoutPanel2 = New TableLayoutPanel()
        Label3 = New Label()
        cboDateFormat = New ComboBox()
        Label2 = New Label()
        Label1 = New Label()
        cboFileFormat = New ComboBox()
        lblRefDate = New Label()
        Label4 = New Label()
        dtRefDate = New DateTimePicker()
        TableLayoutPanel3 = New TableLayoutPanel()
        btnBrowse = New Button()
        txtDestFolder = New TextBox()
        ToolTip1 = New ToolTip(components)
        HelpProvider1 = New HelpProvider()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0)
        TableLayoutPanel1.Location = New Point(301, 308)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Size = New Size(122, 31)
        TableLayoutPanel1.TabIndex = 9
        ' 
        ' OK_Button
        ' 
        OK_Button.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        OK_Button.AutoSize = True
        OK_Button.AutoSizeMode = AutoSizeMode.GrowAndShrink
        OK_Button.Location = New Point(3, 3)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New Size(57, 25)
        OK_Button.TabIndex = 0
        OK_Button.Text = "    OK    "
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Cancel_Button.AutoSize = True
        Cancel_Button.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Cancel_Button.DialogResult = DialogResult.Cancel
        Cancel_Button.Location = New Point(66, 3)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New Size(53, 25)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "Cancel"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.Controls.Add(Label3, 0, 0)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 1, 6)
        TableLayoutPanel2.Controls.Add(cboDateFormat, 1, 2)
        TableLayoutPanel2.Controls.Add(Label2, 0, 2)
        TableLayoutPanel2.Controls.Add(Label1, 0, 1)
        TableLayoutPanel2.Controls.Add(cboFileFormat, 1, 1)
        TableLayoutPanel2.Controls.Add(lblRefDate, 0, 3)
        TableLayoutPanel2.Controls.Add(Label4, 0, 4)
        TableLayoutPanel2.Controls.Add(dtRefDate, 1, 3)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel3, 1, 4)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(8, 8)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 6
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(426, 405)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label3.AutoEllipsis = True
        Label3.AutoSize = True
        Label3.BackColor = SystemColors.Info
        Label3.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel2.SetColumnSpan(Label3, 2)
        Label3.Location = New Point(3, 0)
        Label3.Name = "Label3"
        Label3.Padding = New Padding(6)
        Label3.Size = New Size(420, 119)
        Label3.TabIndex = 0
        Label3.Text = resources.GetString("Label3.Text")
        Label3.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' cboDateFormat
        ' 
        cboDateFormat.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboDateFormat.DropDownStyle = ComboBoxStyle.DropDownList
        cboDateFormat.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboDateFormat, "Indicate whether you want to export the date-time field as a gregorian or julian date.")
        cboDateFormat.Items.AddRange(New Object() {"Gregorian (MM/dd/yyyy HH:mm)", "Universal (yyyy-MM-dd HH:mm:ss)", "Julian (123.456)"})
        cboDateFormat.Location = New Point(115, 151)
        cboDateFormat.Name = "cboDateFormat"
        HelpProvider1.SetShowHelp(cboDateFormat, True)
        cboDateFormat.Size = New Size(308, 23)
        cboDateFormat.TabIndex = 4
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Left
        Label2.AutoSize = True
        Label2.Location = New Point(3, 155)
        Label2.Name = "Label2"
        Label2.Size = New Size(75, 15)
        Label2.TabIndex = 3
        Label2.Text = "&Date Format:"
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left
        Label1.AutoSize = True
        Label1.Location = New Point(3, 126)
        Label1.Name = "Label1"
        Label1.Size = New Size(85, 15)
        Label1.TabIndex = 1
        Label1.Text = "&Export Format:"
        ' 
        ' cboFileFormat
        ' 
        cboFileFormat.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboFileFormat.DropDownStyle = ComboBoxStyle.DropDownList
        cboFileFormat.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboFileFormat, "Select the format for the exported files. Two columns or fields will always be exported: Date-time and Result.")
        cboFileFormat.Items.AddRange(New Object() {"Paradox Table (.db)", "Tab-delimited Text (.txt)", "Space-delimited Text (.txt)", "Comma-delimited Text (.csv)"})
        cboFileFormat.Location = New Point(115, 122)
        cboFileFormat.Name = "cboFileFormat"
        HelpProvider1.SetShowHelp(cboFileFormat, True)
        cboFileFormat.Size = New Size(308, 23)
        cboFileFormat.TabIndex = 2
        ' 
        ' lblRefDate
        ' 
        lblRefDate.Anchor = AnchorStyles.Left
        lblRefDate.AutoSize = True
        lblRefDate.Location = New Point(3, 184)
        lblRefDate.Name = "lblRefDate"
        lblRefDate.Size = New Size(89, 15)
        lblRefDate.TabIndex = 5
        lblRefDate.Text = "&Reference Date:"
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Left
        Label4.AutoSize = True
        Label4.Location = New Point(3, 217)
        Label4.Name = "Label4"
        Label4.Size = New Size(106, 15)
        Label4.TabIndex = 7
        Label4.Text = "Destination &Folder:"
        ' 
        ' dtRefDate
        ' 
        dtRefDate.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        dtRefDate.CustomFormat = "MM/dd/yyyy"
        dtRefDate.Format = DateTimePickerFormat.Custom
        HelpProvider1.SetHelpString(dtRefDate, "If the date format is specified as Julian, then enter here the gregorian data associated with a julian value of 0.0.")
        dtRefDate.Location = New Point(115, 180)
        dtRefDate.Name = "dtRefDate"
        HelpProvider1.SetShowHelp(dtRefDate, True)
        dtRefDate.Size = New Size(308, 23)
        dtRefDate.TabIndex = 6
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel3.AutoSize = True
        TableLayoutPanel3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel3.ColumnCount = 2
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.Controls.Add(btnBrowse, 1, 0)
        TableLayoutPanel3.Controls.Add(txtDestFolder, 0, 0)
        TableLayoutPanel3.Location = New Point(115, 209)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 1
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.Size = New Size(308, 31)
        TableLayoutPanel3.TabIndex = 8
        ' 
        ' btnBrowse
        ' 
        btnBrowse.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        btnBrowse.AutoSize = True
        btnBrowse.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnBrowse.Location = New Point(250, 3)
        btnBrowse.Name = "btnBrowse"
        btnBrowse.Size = New Size(55, 25)
        btnBrowse.TabIndex = 1
        btnBrowse.Text = "&Browse"
        btnBrowse.UseVisualStyleBackColor = True
        ' 
        ' txtDestFolder
        ' 
        txtDestFolder.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtDestFolder, "Type or browse to the destination folder. Under this folder will be created one folder for each PCode. Within these folders will be files exported with the name of the Station ID.")
        txtDestFolder.Location = New Point(3, 3)
        txtDestFolder.Name = "txtDestFolder"
        HelpProvider1.SetShowHelp(txtDestFolder, True)
        txtDestFolder.Size = New Size(241, 23)
        txtDestFolder.TabIndex = 0
        ' 
        ' frmExportMult
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = Cancel_Button
        ClientSize = New Size(442, 421)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F)
        FormBorderStyle = FormBorderStyle.FixedDialog
        HelpButton = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmExportMult"
        Padding = New Padding(8)
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Export Multiple Files"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents cboFileFormat As ComboBox
    Friend WithEvents cboDateFormat As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lblRefDate As Label
    Friend WithEvents txtDestFolder As TextBox
    Friend WithEvents btnBrowse As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents dtRefDate As DateTimePicker
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label3 As Label
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
End Class
