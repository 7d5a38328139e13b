<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTableViewer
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
        components = New ComponentModel.Container
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmTableViewer))
        dgTable = New DataGridView
        mnuBlob = New ContextMenuStrip(components)
        mnuOpen = New ToolStripMenuItem
        ToolStripMenuItem1 = New ToolStripSeparator
        mnuAdd = New ToolStripMenuItem
        mnuImport = New ToolStripMenuItem
        ToolStripSeparator1 = New ToolStripSeparator
        mnuSaveAs = New ToolStripMenuItem
        mnuDelete = New ToolStripMenuItem
        TableLayoutPanel1 = New TableLayoutPanel
        TableLayoutPanel2 = New TableLayoutPanel
        btnEdit = New Button
        btnOK = New Button
        btnCancel = New Button
        chkWordWrap = New CheckBox
        lblInfo = New Label
        ToolTip1 = New ToolTip(components)
        CType(dgTable, ComponentModel.ISupportInitialize).BeginInit()
        mnuBlob.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        SuspendLayout()
        '
        'dgTable
        '
        dgTable.AllowUserToAddRows = False
        dgTable.AllowUserToDeleteRows = False
        dgTable.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = SystemColors.Control
        DataGridViewCellStyle3.Font = New Font("Segoe UI", 9.0!)
        DataGridViewCellStyle3.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = DataGridViewTriState.True
        dgTable.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        dgTable.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = SystemColors.Window
        DataGridViewCellStyle4.Font = New Font("Segoe UI", 9.0!)
        DataGridViewCellStyle4.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = DataGridViewTriState.False
        dgTable.DefaultCellStyle = DataGridViewCellStyle4
        dgTable.Dock = DockStyle.Fill
        dgTable.Location = New Point(3, 3)
        dgTable.MultiSelect = False
        dgTable.Name = "dgTable"
        dgTable.ReadOnly = True
        dgTable.Size = New Size(480, 264)
        dgTable.TabIndex = 0
        '
        'mnuBlob
        '
        mnuBlob.Items.AddRange(New ToolStripItem() {Me.mnuOpen, Me.ToolStripMenuItem1, Me.mnuAdd, Me.mnuImport, Me.ToolStripSeparator1, Me.mnuSaveAs, Me.mnuDelete})
        mnuBlob.Name = "mnuObject"
        mnuBlob.Size = New Size(179, 126)
        '
        'mnuOpen
        '
        mnuOpen.Name = "mnuOpen"
        mnuOpen.Size = New Size(178, 22)
        mnuOpen.Text = "&Open Attachment..."
        mnuOpen.ToolTipText = "Extract and display attachment in native viewer"
        '
        'ToolStripMenuItem1
        '
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        ToolStripMenuItem1.Size = New Size(175, 6)
        '
        'mnuAdd
        '
        mnuAdd.ImageTransparentColor = Color.Fuchsia
        mnuAdd.Name = "mnuAdd"
        mnuAdd.Size = New Size(178, 22)
        mnuAdd.Text = "Attach &File..."
        mnuAdd.ToolTipText = "Select file and add as attachment"
        '
        'mnuImport
        '
        mnuImport.ImageScaling = ToolStripItemImageScaling.None
        mnuImport.Name = "mnuImport"
        mnuImport.Size = New Size(178, 22)
        mnuImport.Text = "&Import Files..."
        mnuImport.ToolTipText = "Import all images"
        '
        'ToolStripSeparator1
        '
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(175, 6)
        '
        'mnuSaveAs
        '
        mnuSaveAs.Name = "mnuSaveAs"
        mnuSaveAs.Size = New Size(178, 22)
        mnuSaveAs.Text = "Save &As..."
        mnuSaveAs.ToolTipText = "Save attachment to file"
        '
        'mnuDelete
        '
        mnuDelete.Name = "mnuDelete"
        mnuDelete.Size = New Size(178, 22)
        mnuDelete.Text = "&Remove"
        mnuDelete.ToolTipText = "Clear cell and replace with null value"
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        TableLayoutPanel1.Controls.Add(dgTable, 0, 0)
        TableLayoutPanel1.Controls.Add(TableLayoutPanel2, 0, 1)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(0, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(486, 307)
        TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 5
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(btnEdit, 0, 0)
        TableLayoutPanel2.Controls.Add(btnOK, 3, 0)
        TableLayoutPanel2.Controls.Add(btnCancel, 4, 0)
        TableLayoutPanel2.Controls.Add(chkWordWrap, 1, 0)
        TableLayoutPanel2.Controls.Add(lblInfo, 2, 0)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(3, 273)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 1
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(480, 31)
        TableLayoutPanel2.TabIndex = 2
        '
        'btnEdit
        '
        btnEdit.AutoSize = True
        btnEdit.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnEdit.Location = New Point(3, 3)
        btnEdit.Name = "btnEdit"
        btnEdit.Size = New Size(87, 25)
        btnEdit.TabIndex = 0
        btnEdit.Text = "Allow &Editing"
        btnEdit.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        btnOK.AutoSize = True
        btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOK.DialogResult = DialogResult.OK
        btnOK.Location = New Point(361, 3)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(57, 25)
        btnOK.TabIndex = 0
        btnOK.Text = "    OK    "
        btnOK.UseVisualStyleBackColor = True
        btnOK.Visible = False
        '
        'btnCancel
        '
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(424, 3)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(53, 25)
        btnCancel.TabIndex = 0
        btnCancel.Text = "Cancel"
        btnCancel.UseVisualStyleBackColor = True
        btnCancel.Visible = False
        '
        'chkWordWrap
        '
        chkWordWrap.Anchor = AnchorStyles.Left
        chkWordWrap.AutoSize = True
        chkWordWrap.Location = New Point(96, 6)
        chkWordWrap.Name = "chkWordWrap"
        chkWordWrap.Size = New Size(86, 19)
        chkWordWrap.TabIndex = 1
        chkWordWrap.Text = "&Word Wrap"
        ToolTip1.SetToolTip(chkWordWrap, "When editing with Word Wrap enabled, you can enter line breaks in a field by pressing Shift+Enter.")
        chkWordWrap.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        lblInfo.Anchor = AnchorStyles.Left
        lblInfo.AutoSize = True
        lblInfo.Font = New Font("Segoe UI", 9.0!, FontStyle.Italic)
        lblInfo.Location = New Point(188, 8)
        lblInfo.Name = "lblInfo"
        lblInfo.Size = New Size(164, 15)
        lblInfo.TabIndex = 2
        lblInfo.Text = "Left-click on image for options"
        lblInfo.Visible = False
        '
        'frmTableViewer
        '
        AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(486, 307)
        Controls.Add(TableLayoutPanel1)
        Font = New Font("Segoe UI", 9.0!)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MinimizeBox = False
        MinimumSize = New Size(500, 300)
        Name = "frmTableViewer"
        ShowInTaskbar = False
        Text = "WRDB Table Viewer"
        CType(dgTable, ComponentModel.ISupportInitialize).EndInit()
        mnuBlob.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ResumeLayout(False)

    End Sub
    Public WithEvents dgTable As System.Windows.Forms.DataGridView
    Friend WithEvents mnuBlob As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkWordWrap As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
