<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchiveScheduled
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchiveScheduled))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.chkActivate = New System.Windows.Forms.CheckBox()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.udMax = New System.Windows.Forms.NumericUpDown()
        Me.lblProjects = New System.Windows.Forms.Label()
        Me.lstProjects = New System.Windows.Forms.CheckedListBox()
        Me.btnProjectsAll = New System.Windows.Forms.Button()
        Me.btnProjectsNone = New System.Windows.Forms.Button()
        Me.lblProjectsChecked = New System.Windows.Forms.Label()
        Me.lblOverride = New System.Windows.Forms.Label()
        Me.txtOverride = New System.Windows.Forms.TextBox()
        Me.btnOverride = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.udMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.Location = New System.Drawing.Point(332, 447)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(81, 25)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "        OK        "
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(419, 447)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "  Cancel  "
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btnOK, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFolder, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTime, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFolder, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTime, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btnFolder, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkActivate, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRun, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMax, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.udMax, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblProjects, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lstProjects, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btnProjectsAll, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btnProjectsNone, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblProjectsChecked, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblOverride, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOverride, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.btnOverride, 2, 8)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 10
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(502, 475)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(496, 131)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFolder
        '
        Me.lblFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Location = New System.Drawing.Point(3, 164)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(91, 15)
        Me.lblFolder.TabIndex = 2
        Me.lblFolder.Text = "Default &Folder:"
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime.AutoSize = True
        Me.lblTime.Location = New System.Drawing.Point(3, 194)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(91, 15)
        Me.lblTime.TabIndex = 5
        Me.lblTime.Text = "&Time of Day:"
        '
        'txtFolder
        '
        Me.txtFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtFolder, "This is the default parent folder to which the archives will be saved in subfolde" &
        "rs named according to the project unless overridden for specific projects.")
        Me.txtFolder.Location = New System.Drawing.Point(100, 160)
        Me.txtFolder.Name = "txtFolder"
        Me.HelpProvider1.SetShowHelp(Me.txtFolder, True)
        Me.txtFolder.Size = New System.Drawing.Size(313, 23)
        Me.txtFolder.TabIndex = 3
        '
        'txtTime
        '
        Me.txtTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.txtTime, "Enter the military time at which the archive operation should commence (e.g., 14:" &
        "30 is 2:30 PM).")
        Me.txtTime.Location = New System.Drawing.Point(100, 190)
        Me.txtTime.Name = "txtTime"
        Me.HelpProvider1.SetShowHelp(Me.txtTime, True)
        Me.txtTime.Size = New System.Drawing.Size(116, 23)
        Me.txtTime.TabIndex = 6
        '
        'btnFolder
        '
        Me.btnFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolder.AutoSize = True
        Me.btnFolder.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnFolder, "Browse to select the desired default folder.")
        Me.btnFolder.Location = New System.Drawing.Point(419, 159)
        Me.btnFolder.Name = "btnFolder"
        Me.HelpProvider1.SetShowHelp(Me.btnFolder, True)
        Me.btnFolder.Size = New System.Drawing.Size(80, 25)
        Me.btnFolder.TabIndex = 4
        Me.btnFolder.Text = "&Browse..."
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'chkActivate
        '
        Me.chkActivate.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkActivate, 3)
        Me.HelpProvider1.SetHelpString(Me.chkActivate, "If checked, backups will be made for all but excluded projects.")
        Me.chkActivate.Location = New System.Drawing.Point(3, 134)
        Me.chkActivate.Name = "chkActivate"
        Me.HelpProvider1.SetShowHelp(Me.chkActivate, True)
        Me.chkActivate.Size = New System.Drawing.Size(204, 19)
        Me.chkActivate.TabIndex = 1
        Me.chkActivate.Text = "&Activate Automatic Daily Backups"
        Me.chkActivate.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRun.AutoSize = True
        Me.btnRun.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnRun, "Run the archive operation(s) right now rather than waiting for the next automatic" &
        " backup time.")
        Me.btnRun.Location = New System.Drawing.Point(3, 447)
        Me.btnRun.Name = "btnRun"
        Me.HelpProvider1.SetShowHelp(Me.btnRun, True)
        Me.btnRun.Size = New System.Drawing.Size(91, 25)
        Me.btnRun.TabIndex = 17
        Me.btnRun.Text = "&Run Now"
        '
        'lblMax
        '
        Me.lblMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMax.AutoSize = True
        Me.lblMax.Location = New System.Drawing.Point(3, 223)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(91, 15)
        Me.lblMax.TabIndex = 7
        Me.lblMax.Text = "&Max Number:"
        '
        'udMax
        '
        Me.HelpProvider1.SetHelpString(Me.udMax, "This is the maximum number of archived files to retain, with the oldest archived " &
        "automatically deleted as necessary. Set to zero to keep all archives.")
        Me.udMax.Location = New System.Drawing.Point(100, 219)
        Me.udMax.Name = "udMax"
        Me.HelpProvider1.SetShowHelp(Me.udMax, True)
        Me.udMax.Size = New System.Drawing.Size(41, 23)
        Me.udMax.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.udMax, "Set to zero to keep all archives")
        '
        'lblProjects
        '
        Me.lblProjects.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProjects.AutoSize = True
        Me.lblProjects.Location = New System.Drawing.Point(3, 253)
        Me.lblProjects.Name = "lblProjects"
        Me.lblProjects.Size = New System.Drawing.Size(52, 15)
        Me.lblProjects.TabIndex = 9
        Me.lblProjects.Text = "&Projects:"
        '
        'lstProjects
        '
        Me.lstProjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstProjects.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstProjects, "Select which projects to archive.")
        Me.lstProjects.Location = New System.Drawing.Point(100, 248)
        Me.lstProjects.Name = "lstProjects"
        Me.TableLayoutPanel2.SetRowSpan(Me.lstProjects, 3)
        Me.HelpProvider1.SetShowHelp(Me.lstProjects, True)
        Me.lstProjects.Size = New System.Drawing.Size(313, 162)
        Me.lstProjects.TabIndex = 10
        '
        'btnProjectsAll
        '
        Me.btnProjectsAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProjectsAll.AutoSize = True
        Me.btnProjectsAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnProjectsAll.Location = New System.Drawing.Point(419, 248)
        Me.btnProjectsAll.Name = "btnProjectsAll"
        Me.btnProjectsAll.Size = New System.Drawing.Size(80, 25)
        Me.btnProjectsAll.TabIndex = 11
        Me.btnProjectsAll.Text = "Select &All"
        Me.btnProjectsAll.UseVisualStyleBackColor = True
        '
        'btnProjectsNone
        '
        Me.btnProjectsNone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProjectsNone.AutoSize = True
        Me.btnProjectsNone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnProjectsNone.Location = New System.Drawing.Point(419, 279)
        Me.btnProjectsNone.Name = "btnProjectsNone"
        Me.btnProjectsNone.Size = New System.Drawing.Size(80, 25)
        Me.btnProjectsNone.TabIndex = 12
        Me.btnProjectsNone.Text = "Select &None"
        Me.btnProjectsNone.UseVisualStyleBackColor = True
        '
        'lblProjectsChecked
        '
        Me.lblProjectsChecked.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProjectsChecked.AutoSize = True
        Me.lblProjectsChecked.Location = New System.Drawing.Point(437, 307)
        Me.lblProjectsChecked.Name = "lblProjectsChecked"
        Me.lblProjectsChecked.Size = New System.Drawing.Size(44, 15)
        Me.lblProjectsChecked.TabIndex = 13
        Me.lblProjectsChecked.Text = "(99/99)"
        '
        'lblOverride
        '
        Me.lblOverride.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOverride.AutoSize = True
        Me.lblOverride.Location = New System.Drawing.Point(3, 421)
        Me.lblOverride.Name = "lblOverride"
        Me.lblOverride.Size = New System.Drawing.Size(91, 15)
        Me.lblOverride.TabIndex = 14
        Me.lblOverride.Text = "&Override Folder:"
        '
        'txtOverride
        '
        Me.txtOverride.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtOverride, resources.GetString("txtOverride.HelpString"))
        Me.txtOverride.Location = New System.Drawing.Point(100, 417)
        Me.txtOverride.Name = "txtOverride"
        Me.HelpProvider1.SetShowHelp(Me.txtOverride, True)
        Me.txtOverride.Size = New System.Drawing.Size(313, 23)
        Me.txtOverride.TabIndex = 15
        '
        'btnOverride
        '
        Me.btnOverride.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOverride.AutoSize = True
        Me.btnOverride.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnOverride, "Browse to select the desired override folder for the selected project.")
        Me.btnOverride.Location = New System.Drawing.Point(419, 416)
        Me.btnOverride.Name = "btnOverride"
        Me.HelpProvider1.SetShowHelp(Me.btnOverride, True)
        Me.btnOverride.Size = New System.Drawing.Size(80, 25)
        Me.btnOverride.TabIndex = 16
        Me.btnOverride.Text = "&Browse..."
        Me.btnOverride.UseVisualStyleBackColor = True
        '
        'frmArchiveScheduled
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(518, 491)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchiveScheduled"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scheduled Archives"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.udMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents lblFolder As Label
    Friend WithEvents lblTime As Label
    Friend WithEvents txtFolder As TextBox
    Friend WithEvents txtTime As TextBox
    Friend WithEvents btnFolder As Button
    Friend WithEvents chkActivate As CheckBox
    Friend WithEvents btnRun As Button
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents lblMax As Label
    Friend WithEvents udMax As NumericUpDown
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblProjects As Label
    Friend WithEvents lstProjects As CheckedListBox
    Friend WithEvents btnProjectsAll As Button
    Friend WithEvents btnProjectsNone As Button
    Friend WithEvents lblProjectsChecked As Label
    Friend WithEvents lblOverride As Label
    Friend WithEvents txtOverride As TextBox
    Friend WithEvents btnOverride As Button
End Class
