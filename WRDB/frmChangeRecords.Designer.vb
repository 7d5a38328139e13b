<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmChangeRecords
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
        Me.components = New System.ComponentModel.Container()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.chkAvail = New System.Windows.Forms.CheckBox()
        Me.optPriorSelection = New System.Windows.Forms.RadioButton()
        Me.optNewSelection = New System.Windows.Forms.RadioButton()
        Me.lblPriorSelection = New System.Windows.Forms.Label()
        Me.lblNewSelection = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCopyOption = New System.Windows.Forms.ComboBox()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnShowSQL = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHint = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.chkMixedCase = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeColumns = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgv, 2)
        Me.dgv.Location = New System.Drawing.Point(3, 180)
        Me.dgv.Name = "dgv"
        Me.dgv.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgv.ShowEditingIcon = False
        Me.dgv.Size = New System.Drawing.Size(526, 265)
        Me.dgv.TabIndex = 2
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.AutoEllipsis = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblInfo, 2)
        Me.lblInfo.Location = New System.Drawing.Point(3, 77)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(526, 100)
        Me.lblInfo.TabIndex = 1
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAvail
        '
        Me.chkAvail.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkAvail.AutoSize = True
        Me.chkAvail.Location = New System.Drawing.Point(3, 506)
        Me.chkAvail.Name = "chkAvail"
        Me.chkAvail.Size = New System.Drawing.Size(255, 19)
        Me.chkAvail.TabIndex = 5
        Me.chkAvail.Text = "Display only a&vailable values in Assist forms"
        Me.chkAvail.UseVisualStyleBackColor = True
        '
        'optPriorSelection
        '
        Me.optPriorSelection.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.optPriorSelection.AutoSize = True
        Me.optPriorSelection.Location = New System.Drawing.Point(3, 24)
        Me.optPriorSelection.Name = "optPriorSelection"
        Me.optPriorSelection.Padding = New System.Windows.Forms.Padding(3)
        Me.optPriorSelection.Size = New System.Drawing.Size(20, 19)
        Me.optPriorSelection.TabIndex = 1
        Me.optPriorSelection.TabStop = True
        Me.optPriorSelection.UseVisualStyleBackColor = True
        '
        'optNewSelection
        '
        Me.optNewSelection.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.optNewSelection.AutoSize = True
        Me.optNewSelection.Location = New System.Drawing.Point(3, 49)
        Me.optNewSelection.Name = "optNewSelection"
        Me.optNewSelection.Padding = New System.Windows.Forms.Padding(3)
        Me.optNewSelection.Size = New System.Drawing.Size(20, 19)
        Me.optNewSelection.TabIndex = 3
        Me.optNewSelection.TabStop = True
        Me.optNewSelection.UseVisualStyleBackColor = True
        '
        'lblPriorSelection
        '
        Me.lblPriorSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPriorSelection.AutoSize = True
        Me.lblPriorSelection.Location = New System.Drawing.Point(29, 26)
        Me.lblPriorSelection.Name = "lblPriorSelection"
        Me.lblPriorSelection.Size = New System.Drawing.Size(494, 15)
        Me.lblPriorSelection.TabIndex = 2
        Me.lblPriorSelection.Text = "&Delete ?? records that were previously selected"
        Me.lblPriorSelection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNewSelection
        '
        Me.lblNewSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNewSelection.AutoSize = True
        Me.lblNewSelection.Location = New System.Drawing.Point(29, 51)
        Me.lblNewSelection.Name = "lblNewSelection"
        Me.lblNewSelection.Size = New System.Drawing.Size(494, 15)
        Me.lblNewSelection.TabIndex = 4
        Me.lblNewSelection.Text = "&Enter criteria below to select from active table"
        Me.lblNewSelection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAvail, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInfo, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dgv, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboCopyOption, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.chkMixedCase, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(532, 567)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel4, 2)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblNewSelection, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lblPriorSelection, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.optNewSelection, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.optPriorSelection, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(526, 71)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(3)
        Me.Label1.Size = New System.Drawing.Size(97, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Data Selection:"
        '
        'cboCopyOption
        '
        Me.cboCopyOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboCopyOption, 2)
        Me.cboCopyOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCopyOption.FormattingEnabled = True
        Me.cboCopyOption.Items.AddRange(New Object() {"Update existing records using the values you specify", "Copy existing records and then update"})
        Me.cboCopyOption.Location = New System.Drawing.Point(3, 451)
        Me.cboCopyOption.Name = "cboCopyOption"
        Me.cboCopyOption.Size = New System.Drawing.Size(526, 23)
        Me.cboCopyOption.TabIndex = 3
        '
        'btnJournal
        '
        Me.btnJournal.AutoSize = True
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(507, 505)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(22, 22)
        Me.btnJournal.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 7
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel3, 2)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.btnShowSQL, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnCancel, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnHint, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnOK, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnBackup, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnReset, 2, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 533)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(526, 31)
        Me.TableLayoutPanel3.TabIndex = 7
        '
        'btnShowSQL
        '
        Me.btnShowSQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShowSQL.AutoSize = True
        Me.btnShowSQL.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnShowSQL.BackColor = System.Drawing.Color.Transparent
        Me.btnShowSQL.Location = New System.Drawing.Point(3, 3)
        Me.btnShowSQL.Name = "btnShowSQL"
        Me.btnShowSQL.Size = New System.Drawing.Size(79, 25)
        Me.btnShowSQL.TabIndex = 0
        Me.btnShowSQL.Text = "&Show SQL..."
        Me.btnShowSQL.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(477, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(46, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnHint
        '
        Me.btnHint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHint.AutoSize = True
        Me.btnHint.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHint.BackColor = System.Drawing.Color.Transparent
        Me.btnHint.Location = New System.Drawing.Point(88, 3)
        Me.btnHint.Name = "btnHint"
        Me.btnHint.Size = New System.Drawing.Size(54, 25)
        Me.btnHint.TabIndex = 1
        Me.btnHint.Text = "&Hints..."
        Me.btnHint.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.Location = New System.Drawing.Point(423, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(48, 25)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "Apply"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnBackup
        '
        Me.btnBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBackup.AutoSize = True
        Me.btnBackup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBackup.Location = New System.Drawing.Point(217, 3)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(56, 25)
        Me.btnBackup.TabIndex = 3
        Me.btnBackup.Text = "&Backup"
        Me.ToolTip1.SetToolTip(Me.btnBackup, "Create backup of table")
        Me.btnBackup.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReset.AutoSize = True
        Me.btnReset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnReset.Location = New System.Drawing.Point(148, 3)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(63, 25)
        Me.btnReset.TabIndex = 2
        Me.btnReset.Text = "   &Reset   "
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'chkMixedCase
        '
        Me.chkMixedCase.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkMixedCase.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkMixedCase, 2)
        Me.chkMixedCase.Location = New System.Drawing.Point(3, 480)
        Me.chkMixedCase.Name = "chkMixedCase"
        Me.chkMixedCase.Size = New System.Drawing.Size(448, 19)
        Me.chkMixedCase.TabIndex = 4
        Me.chkMixedCase.Text = "Allow entry of &mixed case search text (otherwise will auto-convert to uppercase)"
        Me.chkMixedCase.UseVisualStyleBackColor = True
        '
        'frmChangeRecords
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(548, 583)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(564, 539)
        Me.Name = "frmChangeRecords"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change Selected Records"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgv As DataGridView
    Friend WithEvents lblInfo As Label
    Friend WithEvents chkAvail As CheckBox
    Friend WithEvents optNewSelection As RadioButton
    Friend WithEvents optPriorSelection As RadioButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents cboCopyOption As ComboBox
    Friend WithEvents btnJournal As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblPriorSelection As Label
    Friend WithEvents lblNewSelection As Label
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents btnShowSQL As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnHint As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents btnBackup As Button
    Friend WithEvents btnReset As Button
    Friend WithEvents chkMixedCase As CheckBox
End Class
