<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectFields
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
        TableLayoutPanel1 = New TableLayoutPanel()
        btnOK = New Button()
        btnCancel = New Button()
        lstFields = New CheckedListBox()
        ContextMenuStrip1 = New ContextMenuStrip(components)
        mnuCheckAll = New ToolStripMenuItem()
        mnuCheckNone = New ToolStripMenuItem()
        lblPrompt = New Label()
        TableLayoutPanel2 = New TableLayoutPanel()
        chkOption = New CheckBox()
        TableLayoutPanel1.SuspendLayout()
        ContextMenuStrip1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(btnOK, 0, 0)
        TableLayoutPanel1.Controls.Add(btnCancel, 1, 0)
        TableLayoutPanel1.Location = New Point(140, 279)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(122, 31)
        TableLayoutPanel1.TabIndex = 3
        ' 
        ' btnOK
        ' 
        btnOK.Anchor = AnchorStyles.None
        btnOK.AutoSize = True
        btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOK.Location = New Point(3, 3)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(57, 25)
        btnOK.TabIndex = 0
        btnOK.Text = "    OK    "
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.None
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(66, 3)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(53, 25)
        btnCancel.TabIndex = 1
        btnCancel.Text = "Cancel"
        ' 
        ' lstFields
        ' 
        lstFields.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lstFields.CheckOnClick = True
        lstFields.ContextMenuStrip = ContextMenuStrip1
        lstFields.FormattingEnabled = True
        lstFields.IntegralHeight = False
        lstFields.Location = New Point(3, 24)
        lstFields.Name = "lstFields"
        lstFields.Size = New Size(259, 224)
        lstFields.TabIndex = 1
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {mnuCheckAll, mnuCheckNone})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New Size(140, 48)
        ' 
        ' mnuCheckAll
        ' 
        mnuCheckAll.Name = "mnuCheckAll"
        mnuCheckAll.Size = New Size(139, 22)
        mnuCheckAll.Text = "Check &All"
        ' 
        ' mnuCheckNone
        ' 
        mnuCheckNone.Name = "mnuCheckNone"
        mnuCheckNone.Size = New Size(139, 22)
        mnuCheckNone.Text = "Check &None"
        ' 
        ' lblPrompt
        ' 
        lblPrompt.AutoSize = True
        lblPrompt.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblPrompt.Location = New Point(3, 3)
        lblPrompt.Margin = New Padding(3)
        lblPrompt.Name = "lblPrompt"
        lblPrompt.Size = New Size(158, 15)
        lblPrompt.TabIndex = 0
        lblPrompt.Text = "&Fields (checked if indexed):"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 1
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.Controls.Add(lblPrompt, 0, 0)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 0, 3)
        TableLayoutPanel2.Controls.Add(lstFields, 0, 1)
        TableLayoutPanel2.Controls.Add(chkOption, 0, 2)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(8, 8)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 4
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(265, 313)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' chkOption
        ' 
        chkOption.Anchor = AnchorStyles.Left
        chkOption.AutoSize = True
        chkOption.Location = New Point(3, 254)
        chkOption.Name = "chkOption"
        chkOption.Size = New Size(85, 19)
        chkOption.TabIndex = 2
        chkOption.Text = "CheckBox1"
        chkOption.UseVisualStyleBackColor = True
        ' 
        ' frmSelectFields
        ' 
        AcceptButton = btnOK
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = btnCancel
        ClientSize = New Size(281, 329)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmSelectFields"
        Padding = New Padding(8)
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Manage Table Indices"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        ContextMenuStrip1.ResumeLayout(False)
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lstFields As CheckedListBox
    Friend WithEvents lblPrompt As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents chkOption As CheckBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents mnuCheckAll As ToolStripMenuItem
    Friend WithEvents mnuCheckNone As ToolStripMenuItem
End Class
