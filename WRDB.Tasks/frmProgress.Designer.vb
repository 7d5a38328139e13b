<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgress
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgress))
    Me.ProgressBarDetail = New System.Windows.Forms.ProgressBar()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.lblProgress = New System.Windows.Forms.Label()
    Me.lblProgressDetail = New System.Windows.Forms.Label()
    Me.ProgressBar = New System.Windows.Forms.ProgressBar()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'ProgressBarDetail
    '
    Me.ProgressBarDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ProgressBarDetail.Location = New System.Drawing.Point(7, 159)
    Me.ProgressBarDetail.Margin = New System.Windows.Forms.Padding(7)
    Me.ProgressBarDetail.Name = "ProgressBarDetail"
    Me.ProgressBarDetail.Size = New System.Drawing.Size(436, 21)
    Me.ProgressBarDetail.TabIndex = 1
    Me.ProgressBarDetail.Visible = False
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.TableLayoutPanel1.ColumnCount = 1
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.ProgressBarDetail, 0, 3)
    Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 0, 4)
    Me.TableLayoutPanel1.Controls.Add(Me.lblProgress, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.lblProgressDetail, 0, 2)
    Me.TableLayoutPanel1.Controls.Add(Me.ProgressBar, 0, 1)
    Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 8)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 5
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(450, 220)
    Me.TableLayoutPanel1.TabIndex = 0
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.btnCancel.AutoSize = True
    Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.btnCancel.Enabled = False
    Me.btnCancel.Location = New System.Drawing.Point(379, 195)
    Me.btnCancel.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(71, 25)
    Me.btnCancel.TabIndex = 2
    Me.btnCancel.Text = "   Cancel   "
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'lblProgress
    '
    Me.lblProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.lblProgress.Font = New System.Drawing.Font("Segoe UI", 9.75!)
    Me.lblProgress.Location = New System.Drawing.Point(3, 0)
    Me.lblProgress.Name = "lblProgress"
    Me.lblProgress.Padding = New System.Windows.Forms.Padding(5)
    Me.lblProgress.Size = New System.Drawing.Size(444, 90)
    Me.lblProgress.TabIndex = 0
    Me.lblProgress.Text = "Line 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Line 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Line 3"
    Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblProgressDetail
    '
    Me.lblProgressDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.lblProgressDetail.Font = New System.Drawing.Font("Segoe UI", 9.75!)
    Me.lblProgressDetail.Location = New System.Drawing.Point(3, 125)
    Me.lblProgressDetail.Name = "lblProgressDetail"
    Me.lblProgressDetail.Padding = New System.Windows.Forms.Padding(5)
    Me.lblProgressDetail.Size = New System.Drawing.Size(444, 27)
    Me.lblProgressDetail.TabIndex = 0
    Me.lblProgressDetail.Text = "Initializing..."
    Me.lblProgressDetail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.lblProgressDetail.Visible = False
    '
    'ProgressBar
    '
    Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ProgressBar.Location = New System.Drawing.Point(7, 97)
    Me.ProgressBar.Margin = New System.Windows.Forms.Padding(7)
    Me.ProgressBar.Name = "ProgressBar"
    Me.ProgressBar.Size = New System.Drawing.Size(436, 21)
    Me.ProgressBar.TabIndex = 1
    '
    'frmProgress
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.ClientSize = New System.Drawing.Size(466, 236)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
    Me.HelpButton = True
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.Name = "frmProgress"
    Me.Padding = New System.Windows.Forms.Padding(8)
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "WRDB Task Progress"
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TableLayoutPanel1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Public WithEvents ProgressBarDetail As System.Windows.Forms.ProgressBar
  Public WithEvents lblProgress As System.Windows.Forms.Label
  Public WithEvents lblProgressDetail As System.Windows.Forms.Label
  Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
End Class
