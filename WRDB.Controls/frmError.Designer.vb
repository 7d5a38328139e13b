<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmError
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmError))
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtErrorMsg = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lnkDetail = New System.Windows.Forms.LinkLabel()
        Me.lnkCopy = New System.Windows.Forms.LinkLabel()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lnkLogFile = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkWordWrap = New System.Windows.Forms.CheckBox()
        Me.lnkEMail = New System.Windows.Forms.LinkLabel()
        Me.btnAI = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHeading
        '
        Me.lblHeading.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblHeading, 4)
        Me.lblHeading.Location = New System.Drawing.Point(5, 5)
        Me.lblHeading.Margin = New System.Windows.Forms.Padding(5)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(43, 15)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "Sorry..."
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 4)
        Me.Label1.Location = New System.Drawing.Point(5, 55)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Error Message:"
        '
        'txtErrorMsg
        '
        Me.txtErrorMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtErrorMsg.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtErrorMsg, 4)
        Me.txtErrorMsg.Location = New System.Drawing.Point(2, 77)
        Me.txtErrorMsg.Margin = New System.Windows.Forms.Padding(2)
        Me.txtErrorMsg.Multiline = True
        Me.txtErrorMsg.Name = "txtErrorMsg"
        Me.txtErrorMsg.ReadOnly = True
        Me.txtErrorMsg.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtErrorMsg.Size = New System.Drawing.Size(558, 206)
        Me.txtErrorMsg.TabIndex = 3
        Me.txtErrorMsg.TabStop = False
        Me.txtErrorMsg.WordWrap = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(501, 332)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(2)
        Me.btnClose.Size = New System.Drawing.Size(56, 29)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = " Close "
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lnkDetail
        '
        Me.lnkDetail.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkDetail.AutoEllipsis = True
        Me.lnkDetail.AutoSize = True
        Me.lnkDetail.Location = New System.Drawing.Point(173, 308)
        Me.lnkDetail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkDetail.Name = "lnkDetail"
        Me.lnkDetail.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.lnkDetail.Size = New System.Drawing.Size(74, 19)
        Me.lnkDetail.TabIndex = 6
        Me.lnkDetail.TabStop = True
        Me.lnkDetail.Text = "Show Details"
        '
        'lnkCopy
        '
        Me.lnkCopy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkCopy.AutoEllipsis = True
        Me.lnkCopy.AutoSize = True
        Me.lnkCopy.Location = New System.Drawing.Point(18, 308)
        Me.lnkCopy.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkCopy.Name = "lnkCopy"
        Me.lnkCopy.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.lnkCopy.Size = New System.Drawing.Size(104, 19)
        Me.lnkCopy.TabIndex = 5
        Me.lnkCopy.TabStop = True
        Me.lnkCopy.Text = "Copy to Clipboard"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblVersion, 4)
        Me.lblVersion.Location = New System.Drawing.Point(5, 30)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(5)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(54, 15)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Version..."
        '
        'lnkLogFile
        '
        Me.lnkLogFile.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkLogFile.AutoEllipsis = True
        Me.lnkLogFile.AutoSize = True
        Me.lnkLogFile.Location = New System.Drawing.Point(305, 308)
        Me.lnkLogFile.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkLogFile.Name = "lnkLogFile"
        Me.lnkLogFile.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.lnkLogFile.Size = New System.Drawing.Size(89, 19)
        Me.lnkLogFile.TabIndex = 7
        Me.lnkLogFile.TabStop = True
        Me.lnkLogFile.Text = "Display Log File"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblHeading, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVersion, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtErrorMsg, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkCopy, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkDetail, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkLogFile, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkWordWrap, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkEMail, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAI, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(562, 366)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'chkWordWrap
        '
        Me.chkWordWrap.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkWordWrap, 4)
        Me.chkWordWrap.Location = New System.Drawing.Point(2, 287)
        Me.chkWordWrap.Margin = New System.Windows.Forms.Padding(2)
        Me.chkWordWrap.Name = "chkWordWrap"
        Me.chkWordWrap.Size = New System.Drawing.Size(78, 19)
        Me.chkWordWrap.TabIndex = 4
        Me.chkWordWrap.Text = "&Wrap Text"
        Me.chkWordWrap.UseVisualStyleBackColor = True
        '
        'lnkEMail
        '
        Me.lnkEMail.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkEMail.AutoSize = True
        Me.lnkEMail.Location = New System.Drawing.Point(445, 310)
        Me.lnkEMail.Name = "lnkEMail"
        Me.lnkEMail.Size = New System.Drawing.Size(92, 15)
        Me.lnkEMail.TabIndex = 8
        Me.lnkEMail.TabStop = True
        Me.lnkEMail.Text = "EMail Developer"
        '
        'btnAI
        '
        Me.btnAI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAI.AutoSize = True
        Me.btnAI.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAI.BackColor = System.Drawing.Color.Transparent
        Me.btnAI.Location = New System.Drawing.Point(5, 332)
        Me.btnAI.Margin = New System.Windows.Forms.Padding(5)
        Me.btnAI.Name = "btnAI"
        Me.btnAI.Padding = New System.Windows.Forms.Padding(2)
        Me.btnAI.Size = New System.Drawing.Size(127, 29)
        Me.btnAI.TabIndex = 9
        Me.btnAI.Text = "Show &AI Summary..."
        Me.btnAI.UseVisualStyleBackColor = True
        '
        'frmError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(574, 378)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(590, 417)
        Me.Name = "frmError"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WRDB Error"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblHeading As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtErrorMsg As TextBox
    Friend WithEvents btnClose As Button
    Friend WithEvents lnkDetail As LinkLabel
    Friend WithEvents lnkCopy As LinkLabel
    Friend WithEvents lblVersion As Label
    Friend WithEvents lnkLogFile As LinkLabel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents chkWordWrap As CheckBox
    Friend WithEvents lnkEMail As LinkLabel
    Friend WithEvents btnAI As Button
End Class
