<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmInputBox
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
        components = New ComponentModel.Container()
        TableLayoutPanel1 = New TableLayoutPanel()
        btnOK = New Button()
        btnCancel = New Button()
        TableLayoutPanel2 = New TableLayoutPanel()
        lblPrompt = New Label()
        txtResponse = New TextBox()
        ToolTip1 = New ToolTip(components)
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(btnOK, 0, 0)
        TableLayoutPanel1.Controls.Add(btnCancel, 0, 1)
        TableLayoutPanel1.Location = New Point(403, 3)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 2
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(59, 62)
        TableLayoutPanel1.TabIndex = 2
        ' 
        ' btnOK
        ' 
        btnOK.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        btnOK.AutoSize = True
        btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOK.Location = New Point(3, 3)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(53, 25)
        btnOK.TabIndex = 0
        btnOK.Text = "OK"
        ToolTip1.SetToolTip(btnOK, "Press Cntl-Enter in textbox for shortcut to OK button")
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(3, 34)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(53, 25)
        btnCancel.TabIndex = 1
        btnCancel.Text = "Cancel"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 1, 0)
        TableLayoutPanel2.Controls.Add(lblPrompt, 0, 0)
        TableLayoutPanel2.Controls.Add(txtResponse, 0, 1)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(8, 8)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.Size = New Size(465, 311)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' lblPrompt
        ' 
        lblPrompt.Dock = DockStyle.Fill
        lblPrompt.Location = New Point(3, 0)
        lblPrompt.Name = "lblPrompt"
        lblPrompt.Padding = New Padding(3)
        lblPrompt.Size = New Size(394, 68)
        lblPrompt.TabIndex = 1
        lblPrompt.Text = "Label1"
        lblPrompt.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' txtResponse
        ' 
        txtResponse.AcceptsReturn = True
        txtResponse.AllowDrop = True
        TableLayoutPanel2.SetColumnSpan(txtResponse, 2)
        txtResponse.Dock = DockStyle.Fill
        txtResponse.Location = New Point(3, 71)
        txtResponse.Multiline = True
        txtResponse.Name = "txtResponse"
        txtResponse.ScrollBars = ScrollBars.Vertical
        txtResponse.Size = New Size(459, 237)
        txtResponse.TabIndex = 0
        ToolTip1.SetToolTip(txtResponse, "Press Enter key to add multiple lines; Cntl-Enter when entry is complete")
        ' 
        ' frmInputBox
        ' 
        AcceptButton = btnOK
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = btnCancel
        ClientSize = New Size(481, 327)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmInputBox"
        Padding = New Padding(8)
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents txtResponse As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
