<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MessageBoxFixed
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents picIcon As PictureBox
    Friend WithEvents lblMessage As RichTextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnYes As Button
    Friend WithEvents btnNo As Button
    Friend WithEvents btnAbort As Button
    Friend WithEvents btnRetry As Button
    Friend WithEvents btnIgnore As Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        picIcon = New PictureBox()
        lblMessage = New RichTextBox()
        btnIgnore = New Button()
        btnRetry = New Button()
        btnAbort = New Button()
        btnNo = New Button()
        btnYes = New Button()
        btnCancel = New Button()
        btnOK = New Button()
        TableLayoutPanel1 = New TableLayoutPanel()
        tblButtons = New TableLayoutPanel()
        CType(picIcon, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel1.SuspendLayout()
        tblButtons.SuspendLayout()
        SuspendLayout()
        ' 
        ' picIcon
        ' 
        picIcon.Location = New Point(3, 3)
        picIcon.Name = "picIcon"
        picIcon.Size = New Size(48, 48)
        picIcon.SizeMode = PictureBoxSizeMode.StretchImage
        picIcon.TabIndex = 0
        picIcon.TabStop = False
        picIcon.Visible = False
        ' 
        ' lblMessage
        ' 
        lblMessage.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lblMessage.BackColor = SystemColors.Control
        lblMessage.BorderStyle = BorderStyle.None
        lblMessage.Font = New Font("Courier New", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblMessage.Location = New Point(57, 3)
        lblMessage.Name = "lblMessage"
        lblMessage.ReadOnly = True
        lblMessage.ScrollBars = RichTextBoxScrollBars.Vertical
        lblMessage.Size = New Size(682, 411)
        lblMessage.TabIndex = 1
        lblMessage.Text = "Message"
        ' 
        ' btnIgnore
        ' 
        btnIgnore.AutoSize = True
        btnIgnore.Location = New Point(419, 3)
        btnIgnore.Name = "btnIgnore"
        btnIgnore.Size = New Size(90, 30)
        btnIgnore.TabIndex = 6
        btnIgnore.Text = "Ignore"
        btnIgnore.UseVisualStyleBackColor = True
        btnIgnore.Visible = False
        ' 
        ' btnRetry
        ' 
        btnRetry.AutoSize = True
        btnRetry.Location = New Point(323, 3)
        btnRetry.Name = "btnRetry"
        btnRetry.Size = New Size(90, 30)
        btnRetry.TabIndex = 5
        btnRetry.Text = "Retry"
        btnRetry.UseVisualStyleBackColor = True
        btnRetry.Visible = False
        ' 
        ' btnAbort
        ' 
        btnAbort.AutoSize = True
        btnAbort.Location = New Point(227, 3)
        btnAbort.Name = "btnAbort"
        btnAbort.Size = New Size(90, 30)
        btnAbort.TabIndex = 4
        btnAbort.Text = "Abort"
        btnAbort.UseVisualStyleBackColor = True
        btnAbort.Visible = False
        ' 
        ' btnNo
        ' 
        btnNo.AutoSize = True
        btnNo.Location = New Point(131, 3)
        btnNo.Name = "btnNo"
        btnNo.Size = New Size(90, 30)
        btnNo.TabIndex = 3
        btnNo.Text = "No"
        btnNo.UseVisualStyleBackColor = True
        btnNo.Visible = False
        ' 
        ' btnYes
        ' 
        btnYes.AutoSize = True
        btnYes.Location = New Point(35, 3)
        btnYes.Name = "btnYes"
        btnYes.Size = New Size(90, 30)
        btnYes.TabIndex = 2
        btnYes.Text = "Yes"
        btnYes.UseVisualStyleBackColor = True
        btnYes.Visible = False
        ' 
        ' btnCancel
        ' 
        btnCancel.AutoSize = True
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(611, 3)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(90, 30)
        btnCancel.TabIndex = 1
        btnCancel.Text = "Cancel"
        btnCancel.UseVisualStyleBackColor = True
        btnCancel.Visible = False
        ' 
        ' btnOK
        ' 
        btnOK.AutoSize = True
        btnOK.Location = New Point(515, 3)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(90, 30)
        btnOK.TabIndex = 0
        btnOK.Text = "OK"
        btnOK.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Controls.Add(picIcon, 0, 0)
        TableLayoutPanel1.Controls.Add(lblMessage, 1, 0)
        TableLayoutPanel1.Controls.Add(tblButtons, 0, 1)
        TableLayoutPanel1.Location = New Point(12, 12)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 2
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(742, 459)
        TableLayoutPanel1.TabIndex = 3
        ' 
        ' tblButtons
        ' 
        tblButtons.AutoSize = True
        tblButtons.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tblButtons.ColumnCount = 9
        TableLayoutPanel1.SetColumnSpan(tblButtons, 2)
        tblButtons.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tblButtons.ColumnStyles.Add(New ColumnStyle())
        tblButtons.ColumnStyles.Add(New ColumnStyle())
        tblButtons.ColumnStyles.Add(New ColumnStyle())
        tblButtons.ColumnStyles.Add(New ColumnStyle())
        tblButtons.ColumnStyles.Add(New ColumnStyle())
        tblButtons.ColumnStyles.Add(New ColumnStyle())
        tblButtons.ColumnStyles.Add(New ColumnStyle())
        tblButtons.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tblButtons.Controls.Add(btnIgnore, 5, 0)
        tblButtons.Controls.Add(btnYes, 1, 0)
        tblButtons.Controls.Add(btnRetry, 4, 0)
        tblButtons.Controls.Add(btnNo, 2, 0)
        tblButtons.Controls.Add(btnCancel, 7, 0)
        tblButtons.Controls.Add(btnAbort, 3, 0)
        tblButtons.Controls.Add(btnOK, 6, 0)
        tblButtons.Dock = DockStyle.Fill
        tblButtons.Location = New Point(3, 420)
        tblButtons.Name = "tblButtons"
        tblButtons.RowCount = 1
        tblButtons.RowStyles.Add(New RowStyle())
        tblButtons.Size = New Size(736, 36)
        tblButtons.TabIndex = 2
        ' 
        ' MessageBoxFixed
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(766, 483)
        Controls.Add(TableLayoutPanel1)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(300, 150)
        Name = "MessageBoxFixed"
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Text = "Message"
        CType(picIcon, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        tblButtons.ResumeLayout(False)
        tblButtons.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents tblButtons As TableLayoutPanel
End Class
