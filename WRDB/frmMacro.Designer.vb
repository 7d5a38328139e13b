<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMacro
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
    Private components As ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmMacro))
        ToolTip1 = New ToolTip(components)
        btnClose = New Button()
        btnSave = New Button()
        btnLoad = New Button()
        btnDelete = New Button()
        btnPlay = New Button()
        btnClear = New Button()
        btnPause = New Button()
        lstMacro = New ListBox()
        TableLayoutPanel3 = New TableLayoutPanel()
        FlowLayoutPanel1 = New FlowLayoutPanel()
        TableLayoutPanel1 = New TableLayoutPanel()
        TableLayoutPanel3.SuspendLayout()
        FlowLayoutPanel1.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' ToolTip1
        ' 
        ' 
        ' btnClose
        ' 
        btnClose.Anchor = AnchorStyles.Right
        btnClose.AutoSize = True
        btnClose.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnClose.Location = New Point(450, 6)
        btnClose.Name = "btnClose"
        btnClose.Size = New Size(58, 25)
        btnClose.TabIndex = 6
        btnClose.Text = "  Close  "
        btnClose.TextImageRelation = TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(btnClose, "Close this form")
        btnClose.UseVisualStyleBackColor = True
        ' 
        ' btnSave
        ' 
        btnSave.Anchor = AnchorStyles.None
        btnSave.AutoSize = True
        btnSave.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnSave.Image = My.Resources.Resources.saveHS
        btnSave.ImageAlign = ContentAlignment.MiddleLeft
        btnSave.Location = New Point(355, 6)
        btnSave.Name = "btnSave"
        btnSave.Size = New Size(63, 25)
        btnSave.TabIndex = 5
        btnSave.Text = " &Save "
        btnSave.TextAlign = ContentAlignment.MiddleRight
        btnSave.TextImageRelation = TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(btnSave, "Save macro to disk")
        btnSave.UseVisualStyleBackColor = True
        ' 
        ' btnLoad
        ' 
        btnLoad.Anchor = AnchorStyles.None
        btnLoad.AutoSize = True
        btnLoad.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnLoad.Image = My.Resources.Resources.openfolderhs
        btnLoad.ImageAlign = ContentAlignment.MiddleLeft
        btnLoad.Location = New Point(284, 6)
        btnLoad.Name = "btnLoad"
        btnLoad.Size = New Size(65, 25)
        btnLoad.TabIndex = 4
        btnLoad.Text = " &Load "
        btnLoad.TextAlign = ContentAlignment.MiddleRight
        btnLoad.TextImageRelation = TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(btnLoad, "Load a macro from disk")
        btnLoad.UseVisualStyleBackColor = True
        ' 
        ' btnDelete
        ' 
        btnDelete.Anchor = AnchorStyles.None
        btnDelete.AutoSize = True
        btnDelete.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnDelete.Image = My.Resources.Resources.deletehs
        btnDelete.ImageAlign = ContentAlignment.MiddleLeft
        btnDelete.Location = New Point(212, 6)
        btnDelete.Name = "btnDelete"
        btnDelete.Size = New Size(66, 25)
        btnDelete.TabIndex = 3
        btnDelete.Text = "&Delete"
        btnDelete.TextAlign = ContentAlignment.MiddleRight
        btnDelete.TextImageRelation = TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(btnDelete, "Delete the selected macro command")
        btnDelete.UseVisualStyleBackColor = True
        ' 
        ' btnPlay
        ' 
        btnPlay.Anchor = AnchorStyles.None
        btnPlay.AutoSize = True
        btnPlay.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnPlay.Image = My.Resources.Resources.PlayHS
        btnPlay.ImageAlign = ContentAlignment.MiddleLeft
        btnPlay.Location = New Point(145, 6)
        btnPlay.Name = "btnPlay"
        btnPlay.Size = New Size(61, 25)
        btnPlay.TabIndex = 2
        btnPlay.Text = " &Play "
        btnPlay.TextAlign = ContentAlignment.MiddleRight
        btnPlay.TextImageRelation = TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(btnPlay, "Play the macro commands shown on the list")
        btnPlay.UseVisualStyleBackColor = True
        ' 
        ' btnClear
        ' 
        btnClear.Anchor = AnchorStyles.None
        btnClear.AutoSize = True
        btnClear.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnClear.Image = My.Resources.Resources.NewReportHS1
        btnClear.ImageAlign = ContentAlignment.MiddleLeft
        btnClear.Location = New Point(79, 6)
        btnClear.Name = "btnClear"
        btnClear.Size = New Size(60, 25)
        btnClear.TabIndex = 1
        btnClear.Text = "&Clear"
        btnClear.TextAlign = ContentAlignment.MiddleRight
        btnClear.TextImageRelation = TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(btnClear, "Clear macro and start a new one")
        btnClear.UseVisualStyleBackColor = True
        ' 
        ' btnPause
        ' 
        btnPause.AutoSize = True
        btnPause.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnPause.Image = My.Resources.Resources.PauseHS
        btnPause.ImageAlign = ContentAlignment.MiddleLeft
        btnPause.Location = New Point(3, 3)
        btnPause.Name = "btnPause"
        btnPause.Size = New Size(64, 25)
        btnPause.TabIndex = 0
        btnPause.Text = "&Pause"
        btnPause.TextAlign = ContentAlignment.MiddleRight
        btnPause.TextImageRelation = TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(btnPause, "Pause recording of macro")
        btnPause.UseVisualStyleBackColor = True
        ' 
        ' lstMacro
        ' 
        lstMacro.Dock = DockStyle.Fill
        lstMacro.FormattingEnabled = True
        lstMacro.IntegralHeight = False
        lstMacro.ItemHeight = 15
        lstMacro.Location = New Point(3, 3)
        lstMacro.Name = "lstMacro"
        lstMacro.Size = New Size(511, 260)
        lstMacro.TabIndex = 0
        ToolTip1.SetToolTip(lstMacro, "List of macro commands in this macro")
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.AutoSize = True
        TableLayoutPanel3.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel3.ColumnCount = 8
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel3.Controls.Add(FlowLayoutPanel1, 0, 0)
        TableLayoutPanel3.Controls.Add(btnClear, 1, 0)
        TableLayoutPanel3.Controls.Add(btnClose, 7, 0)
        TableLayoutPanel3.Controls.Add(btnPlay, 2, 0)
        TableLayoutPanel3.Controls.Add(btnSave, 5, 0)
        TableLayoutPanel3.Controls.Add(btnDelete, 3, 0)
        TableLayoutPanel3.Controls.Add(btnLoad, 4, 0)
        TableLayoutPanel3.Dock = DockStyle.Fill
        TableLayoutPanel3.Location = New Point(3, 269)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 1
        TableLayoutPanel3.RowStyles.Add(New RowStyle())
        TableLayoutPanel3.Size = New Size(511, 37)
        TableLayoutPanel3.TabIndex = 2
        ' 
        ' FlowLayoutPanel1
        ' 
        FlowLayoutPanel1.Anchor = AnchorStyles.Left
        FlowLayoutPanel1.AutoSize = True
        FlowLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        FlowLayoutPanel1.Controls.Add(btnPause)
        FlowLayoutPanel1.Location = New Point(3, 3)
        FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        FlowLayoutPanel1.Size = New Size(70, 31)
        FlowLayoutPanel1.TabIndex = 0
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Controls.Add(lstMacro, 0, 0)
        TableLayoutPanel1.Controls.Add(TableLayoutPanel3, 0, 1)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(0, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 2
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.Size = New Size(517, 309)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' frmMacro
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(517, 309)
        ControlBox = False
        Controls.Add(TableLayoutPanel1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "frmMacro"
        ShowInTaskbar = False
        Text = "WRDB Macro Recorder"
        TopMost = True
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        FlowLayoutPanel1.ResumeLayout(False)
        FlowLayoutPanel1.PerformLayout()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents btnPause As Button
    Friend WithEvents btnClear As Button
    Friend WithEvents btnPlay As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnLoad As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents lstMacro As ListBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
