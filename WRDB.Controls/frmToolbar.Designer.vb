<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmToolbar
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
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Label1 = New System.Windows.Forms.Label()
        chkTextVisible = New System.Windows.Forms.CheckBox()
        lstToolbarButtons = New System.Windows.Forms.CheckedListBox()
        TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        lnkAllVisible = New System.Windows.Forms.LinkLabel()
        lnkDefaults = New System.Windows.Forms.LinkLabel()
        btnClose = New System.Windows.Forms.Button()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.ColumnCount = 3
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333332F))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.Controls.Add(Label1, 0, 0)
        TableLayoutPanel1.Controls.Add(chkTextVisible, 0, 3)
        TableLayoutPanel1.Controls.Add(lstToolbarButtons, 0, 1)
        TableLayoutPanel1.Controls.Add(TableLayoutPanel2, 0, 2)
        TableLayoutPanel1.Controls.Add(btnClose, 2, 4)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(8, 8)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 4
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel1.Size = New System.Drawing.Size(391, 416)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' Label1
        ' 
        Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Label1.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(Label1, 3)
        Label1.Font = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Label1.Location = New System.Drawing.Point(3, 0)
        Label1.Name = "Label1"
        Label1.Padding = New System.Windows.Forms.Padding(6)
        Label1.Size = New System.Drawing.Size(289, 27)
        Label1.TabIndex = 0
        Label1.Text = "Which toolbar buttons do you want to be &visible?"
        ' 
        ' chkTextVisible
        ' 
        chkTextVisible.Anchor = System.Windows.Forms.AnchorStyles.Left
        chkTextVisible.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(chkTextVisible, 2)
        chkTextVisible.Location = New System.Drawing.Point(3, 391)
        chkTextVisible.Name = "chkTextVisible"
        chkTextVisible.Size = New System.Drawing.Size(214, 19)
        chkTextVisible.TabIndex = 3
        chkTextVisible.Text = "&Text is visible below toolbar buttons"
        chkTextVisible.UseVisualStyleBackColor = True
        ' 
        ' lstToolbarButtons
        ' 
        lstToolbarButtons.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        lstToolbarButtons.CheckOnClick = True
        TableLayoutPanel1.SetColumnSpan(lstToolbarButtons, 3)
        lstToolbarButtons.FormattingEnabled = True
        lstToolbarButtons.IntegralHeight = False
        lstToolbarButtons.Location = New System.Drawing.Point(3, 30)
        lstToolbarButtons.Name = "lstToolbarButtons"
        lstToolbarButtons.Size = New System.Drawing.Size(385, 323)
        lstToolbarButtons.TabIndex = 1
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 3
        TableLayoutPanel1.SetColumnSpan(TableLayoutPanel2, 3)
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel2.Controls.Add(lnkAllVisible, 2, 0)
        TableLayoutPanel2.Controls.Add(lnkDefaults, 1, 0)
        TableLayoutPanel2.Location = New System.Drawing.Point(3, 359)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 1
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel2.Size = New System.Drawing.Size(385, 23)
        TableLayoutPanel2.TabIndex = 2
        ' 
        ' lnkAllVisible
        ' 
        lnkAllVisible.Anchor = System.Windows.Forms.AnchorStyles.None
        lnkAllVisible.AutoSize = True
        lnkAllVisible.Location = New System.Drawing.Point(287, 0)
        lnkAllVisible.Name = "lnkAllVisible"
        lnkAllVisible.Padding = New System.Windows.Forms.Padding(4)
        lnkAllVisible.Size = New System.Drawing.Size(95, 23)
        lnkAllVisible.TabIndex = 1
        lnkAllVisible.TabStop = True
        lnkAllVisible.Text = "&Make all visible"
        ' 
        ' lnkDefaults
        ' 
        lnkDefaults.Anchor = System.Windows.Forms.AnchorStyles.None
        lnkDefaults.AutoSize = True
        lnkDefaults.Location = New System.Drawing.Point(223, 0)
        lnkDefaults.Name = "lnkDefaults"
        lnkDefaults.Padding = New System.Windows.Forms.Padding(4)
        lnkDefaults.Size = New System.Drawing.Size(58, 23)
        lnkDefaults.TabIndex = 0
        lnkDefaults.TabStop = True
        lnkDefaults.Text = "&Defaults"
        lnkDefaults.Visible = False
        ' 
        ' btnClose
        ' 
        btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        btnClose.AutoSize = True
        btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        btnClose.Location = New System.Drawing.Point(342, 388)
        btnClose.Name = "btnClose"
        btnClose.Size = New System.Drawing.Size(46, 25)
        btnClose.TabIndex = 4
        btnClose.Text = "Close"
        ' 
        ' frmToolbar
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(96F, 96F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        CancelButton = btnClose
        ClientSize = New System.Drawing.Size(407, 432)
        Controls.Add(TableLayoutPanel1)
        Font = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmToolbar"
        Padding = New System.Windows.Forms.Padding(8)
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "Customize Toolbar"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstToolbarButtons As CheckedListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lnkDefaults As LinkLabel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btnClose As Button
    Friend WithEvents chkTextVisible As CheckBox
    Friend WithEvents lnkAllVisible As LinkLabel
End Class
