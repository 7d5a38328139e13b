<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUTMProjection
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUTMProjection))
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.tblZone = New System.Windows.Forms.TableLayoutPanel()
    Me.opt10 = New System.Windows.Forms.RadioButton()
    Me.opt11 = New System.Windows.Forms.RadioButton()
    Me.opt12 = New System.Windows.Forms.RadioButton()
    Me.opt13 = New System.Windows.Forms.RadioButton()
    Me.opt14 = New System.Windows.Forms.RadioButton()
    Me.opt15 = New System.Windows.Forms.RadioButton()
    Me.opt16 = New System.Windows.Forms.RadioButton()
    Me.opt17 = New System.Windows.Forms.RadioButton()
    Me.opt18 = New System.Windows.Forms.RadioButton()
    Me.opt19 = New System.Windows.Forms.RadioButton()
    Me.TableLayoutPanel1.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tblZone.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.AutoSize = True
    Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.TableLayoutPanel1.ColumnCount = 2
    Me.tblZone.SetColumnSpan(Me.TableLayoutPanel1, 8)
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(564, 470)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 1
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(126, 31)
    Me.TableLayoutPanel1.TabIndex = 10
    '
    'btnOK
    '
    Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.btnOK.AutoSize = True
    Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.btnOK.Location = New System.Drawing.Point(3, 3)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(57, 25)
    Me.btnOK.TabIndex = 0
    Me.btnOK.Text = "    OK    "
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.btnCancel.AutoSize = True
    Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(68, 3)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(53, 25)
    Me.btnCancel.TabIndex = 1
    Me.btnCancel.Text = "Cancel"
    '
    'PictureBox1
    '
    Me.tblZone.SetColumnSpan(Me.PictureBox1, 8)
    Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(1, 28)
    Me.PictureBox1.Margin = New System.Windows.Forms.Padding(1, 3, 7, 3)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(685, 411)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PictureBox1.TabIndex = 1
    Me.PictureBox1.TabStop = False
    '
    'tblZone
    '
    Me.tblZone.ColumnCount = 8
    Me.tblZone.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
    Me.tblZone.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
    Me.tblZone.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
    Me.tblZone.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
    Me.tblZone.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
    Me.tblZone.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
    Me.tblZone.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
    Me.tblZone.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
    Me.tblZone.Controls.Add(Me.PictureBox1, 0, 1)
    Me.tblZone.Controls.Add(Me.opt10, 0, 0)
    Me.tblZone.Controls.Add(Me.TableLayoutPanel1, 0, 3)
    Me.tblZone.Controls.Add(Me.opt11, 0, 2)
    Me.tblZone.Controls.Add(Me.opt12, 1, 2)
    Me.tblZone.Controls.Add(Me.opt13, 2, 2)
    Me.tblZone.Controls.Add(Me.opt14, 3, 2)
    Me.tblZone.Controls.Add(Me.opt15, 4, 2)
    Me.tblZone.Controls.Add(Me.opt16, 5, 2)
    Me.tblZone.Controls.Add(Me.opt17, 6, 2)
    Me.tblZone.Controls.Add(Me.opt18, 7, 2)
    Me.tblZone.Controls.Add(Me.opt19, 6, 0)
    Me.tblZone.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tblZone.Location = New System.Drawing.Point(8, 8)
    Me.tblZone.Name = "tblZone"
    Me.tblZone.RowCount = 4
    Me.tblZone.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.tblZone.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.tblZone.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.tblZone.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.tblZone.Size = New System.Drawing.Size(693, 504)
    Me.tblZone.TabIndex = 0
    '
    'opt10
    '
    Me.opt10.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.opt10.AutoSize = True
    Me.tblZone.SetColumnSpan(Me.opt10, 2)
    Me.opt10.Location = New System.Drawing.Point(52, 3)
    Me.opt10.Name = "opt10"
    Me.opt10.Size = New System.Drawing.Size(67, 19)
    Me.opt10.TabIndex = 0
    Me.opt10.Text = "Zone 10"
    Me.opt10.UseVisualStyleBackColor = True
    '
    'opt11
    '
    Me.opt11.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.opt11.AutoSize = True
    Me.opt11.Checked = True
    Me.opt11.Location = New System.Drawing.Point(9, 445)
    Me.opt11.Name = "opt11"
    Me.opt11.Size = New System.Drawing.Size(67, 19)
    Me.opt11.TabIndex = 2
    Me.opt11.TabStop = True
    Me.opt11.Text = "Zone 11"
    Me.opt11.UseVisualStyleBackColor = True
    '
    'opt12
    '
    Me.opt12.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.opt12.AutoSize = True
    Me.opt12.Location = New System.Drawing.Point(95, 445)
    Me.opt12.Name = "opt12"
    Me.opt12.Size = New System.Drawing.Size(67, 19)
    Me.opt12.TabIndex = 3
    Me.opt12.Text = "Zone 12"
    Me.opt12.UseVisualStyleBackColor = True
    '
    'opt13
    '
    Me.opt13.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.opt13.AutoSize = True
    Me.opt13.Location = New System.Drawing.Point(181, 445)
    Me.opt13.Name = "opt13"
    Me.opt13.Size = New System.Drawing.Size(67, 19)
    Me.opt13.TabIndex = 4
    Me.opt13.Text = "Zone 13"
    Me.opt13.UseVisualStyleBackColor = True
    '
    'opt14
    '
    Me.opt14.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.opt14.AutoSize = True
    Me.opt14.Location = New System.Drawing.Point(267, 445)
    Me.opt14.Name = "opt14"
    Me.opt14.Size = New System.Drawing.Size(67, 19)
    Me.opt14.TabIndex = 5
    Me.opt14.Text = "Zone 14"
    Me.opt14.UseVisualStyleBackColor = True
    '
    'opt15
    '
    Me.opt15.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.opt15.AutoSize = True
    Me.opt15.Location = New System.Drawing.Point(353, 445)
    Me.opt15.Name = "opt15"
    Me.opt15.Size = New System.Drawing.Size(67, 19)
    Me.opt15.TabIndex = 6
    Me.opt15.Text = "Zone 15"
    Me.opt15.UseVisualStyleBackColor = True
    '
    'opt16
    '
    Me.opt16.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.opt16.AutoSize = True
    Me.opt16.Location = New System.Drawing.Point(439, 445)
    Me.opt16.Name = "opt16"
    Me.opt16.Size = New System.Drawing.Size(67, 19)
    Me.opt16.TabIndex = 7
    Me.opt16.Text = "Zone 16"
    Me.opt16.UseVisualStyleBackColor = True
    '
    'opt17
    '
    Me.opt17.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.opt17.AutoSize = True
    Me.opt17.Location = New System.Drawing.Point(525, 445)
    Me.opt17.Name = "opt17"
    Me.opt17.Size = New System.Drawing.Size(67, 19)
    Me.opt17.TabIndex = 8
    Me.opt17.Text = "Zone 17"
    Me.opt17.UseVisualStyleBackColor = True
    '
    'opt18
    '
    Me.opt18.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.opt18.AutoSize = True
    Me.opt18.Location = New System.Drawing.Point(614, 445)
    Me.opt18.Name = "opt18"
    Me.opt18.Size = New System.Drawing.Size(67, 19)
    Me.opt18.TabIndex = 9
    Me.opt18.Text = "Zone 18"
    Me.opt18.UseVisualStyleBackColor = True
    '
    'opt19
    '
    Me.opt19.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.opt19.AutoSize = True
    Me.tblZone.SetColumnSpan(Me.opt19, 2)
    Me.opt19.Location = New System.Drawing.Point(571, 3)
    Me.opt19.Name = "opt19"
    Me.opt19.Size = New System.Drawing.Size(67, 19)
    Me.opt19.TabIndex = 1
    Me.opt19.Text = "Zone 19"
    Me.opt19.UseVisualStyleBackColor = True
    '
    'frmUTMProjection
    '
    Me.AcceptButton = Me.btnOK
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(709, 520)
    Me.Controls.Add(Me.tblZone)
    Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmUTMProjection"
    Me.Padding = New System.Windows.Forms.Padding(8)
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Select UTM NAD1983 Map Projection"
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TableLayoutPanel1.PerformLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tblZone.ResumeLayout(False)
    Me.tblZone.PerformLayout()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents tblZone As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents opt10 As System.Windows.Forms.RadioButton
  Friend WithEvents opt11 As System.Windows.Forms.RadioButton
  Friend WithEvents opt12 As System.Windows.Forms.RadioButton
  Friend WithEvents opt13 As System.Windows.Forms.RadioButton
  Friend WithEvents opt14 As System.Windows.Forms.RadioButton
  Friend WithEvents opt15 As System.Windows.Forms.RadioButton
  Friend WithEvents opt16 As System.Windows.Forms.RadioButton
  Friend WithEvents opt17 As System.Windows.Forms.RadioButton
  Friend WithEvents opt18 As System.Windows.Forms.RadioButton
  Friend WithEvents opt19 As System.Windows.Forms.RadioButton

End Class
