<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupportGroup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupportGroup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAddAll = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnRemoveAll = New System.Windows.Forms.Button()
        Me.lstGroup = New System.Windows.Forms.ListBox()
        Me.cboGroup = New System.Windows.Forms.ComboBox()
        Me.cboAvail = New System.Windows.Forms.ComboBox()
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.lblAvail = New System.Windows.Forms.Label()
        Me.lstAvail = New System.Windows.Forms.ListBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel2.SetColumnSpan(Me.TableLayoutPanel1, 3)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 371)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(390, 33)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Show the appropriate item in the help manual")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(2, 2)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(70, 29)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "     &Help   "
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Relationships.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Help.png")
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpString(Me.btnOK, "Apply all edits to permanently update the group files")
        Me.btnOK.Location = New System.Drawing.Point(282, 2)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.btnOK, True)
        Me.btnOK.Size = New System.Drawing.Size(52, 29)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "&Apply"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(338, 2)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Size = New System.Drawing.Size(50, 29)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblInfo.AutoEllipsis = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblInfo, 3)
        Me.lblInfo.Location = New System.Drawing.Point(2, 0)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(390, 89)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnAddAll, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRemove, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRemoveAll, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lstGroup, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cboGroup, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblInfo, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboAvail, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblGroup, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAvail, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lstAvail, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.btnAdd, 1, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(394, 406)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'btnAddAll
        '
        Me.btnAddAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddAll.AutoSize = True
        Me.btnAddAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAddAll.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnAddAll, "Add all available items in the left list to the right list")
        Me.btnAddAll.Location = New System.Drawing.Point(163, 170)
        Me.btnAddAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAddAll.Name = "btnAddAll"
        Me.HelpProvider1.SetShowHelp(Me.btnAddAll, True)
        Me.btnAddAll.Size = New System.Drawing.Size(68, 25)
        Me.btnAddAll.TabIndex = 7
        Me.btnAddAll.Text = "A&ll>>"
        Me.btnAddAll.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.AutoSize = True
        Me.btnRemove.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRemove.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnRemove, "Remove the selected group items in the right list")
        Me.btnRemove.Location = New System.Drawing.Point(163, 199)
        Me.btnRemove.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRemove.Name = "btnRemove"
        Me.HelpProvider1.SetShowHelp(Me.btnRemove, True)
        Me.btnRemove.Size = New System.Drawing.Size(68, 25)
        Me.btnRemove.TabIndex = 8
        Me.btnRemove.Text = "<&Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveAll.AutoSize = True
        Me.btnRemoveAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRemoveAll.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnRemoveAll, "Remove all items in the group shown in the list to the right")
        Me.btnRemoveAll.Location = New System.Drawing.Point(163, 228)
        Me.btnRemoveAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.HelpProvider1.SetShowHelp(Me.btnRemoveAll, True)
        Me.btnRemoveAll.Size = New System.Drawing.Size(68, 25)
        Me.btnRemoveAll.TabIndex = 9
        Me.btnRemoveAll.Text = "&<<All"
        Me.btnRemoveAll.UseVisualStyleBackColor = True
        '
        'lstGroup
        '
        Me.lstGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstGroup.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstGroup, "This is a list of all items from the left which have been added to the named group")
        Me.lstGroup.IntegralHeight = False
        Me.lstGroup.ItemHeight = 15
        Me.lstGroup.Location = New System.Drawing.Point(235, 141)
        Me.lstGroup.Margin = New System.Windows.Forms.Padding(2)
        Me.lstGroup.Name = "lstGroup"
        Me.TableLayoutPanel2.SetRowSpan(Me.lstGroup, 4)
        Me.lstGroup.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstGroup, True)
        Me.lstGroup.Size = New System.Drawing.Size(157, 226)
        Me.lstGroup.Sorted = True
        Me.lstGroup.TabIndex = 10
        '
        'cboGroup
        '
        Me.cboGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboGroup.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboGroup, "Select the name of the previously created group you want to manage, or type the na" & _
                "me of a new group you want to create")
        Me.cboGroup.Location = New System.Drawing.Point(235, 91)
        Me.cboGroup.Margin = New System.Windows.Forms.Padding(2)
        Me.cboGroup.MaxDropDownItems = 16
        Me.cboGroup.Name = "cboGroup"
        Me.HelpProvider1.SetShowHelp(Me.cboGroup, True)
        Me.cboGroup.Size = New System.Drawing.Size(157, 23)
        Me.cboGroup.Sorted = True
        Me.cboGroup.TabIndex = 2
        '
        'cboAvail
        '
        Me.cboAvail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboAvail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAvail.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboAvail, "Select which group file you want to build from this list")
        Me.cboAvail.Items.AddRange(New Object() {"Stations", "PCodes", "Tables"})
        Me.cboAvail.Location = New System.Drawing.Point(2, 91)
        Me.cboAvail.Margin = New System.Windows.Forms.Padding(2)
        Me.cboAvail.MaxDropDownItems = 16
        Me.cboAvail.Name = "cboAvail"
        Me.HelpProvider1.SetShowHelp(Me.cboAvail, True)
        Me.cboAvail.Size = New System.Drawing.Size(157, 23)
        Me.cboAvail.TabIndex = 1
        '
        'lblGroup
        '
        Me.lblGroup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGroup.AutoSize = True
        Me.lblGroup.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.lblGroup.Location = New System.Drawing.Point(235, 120)
        Me.lblGroup.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(88, 15)
        Me.lblGroup.TabIndex = 4
        Me.lblGroup.Text = "Items in &Group:"
        '
        'lblAvail
        '
        Me.lblAvail.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAvail.AutoSize = True
        Me.lblAvail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.lblAvail.Location = New System.Drawing.Point(2, 116)
        Me.lblAvail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblAvail.Name = "lblAvail"
        Me.lblAvail.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.lblAvail.Size = New System.Drawing.Size(90, 23)
        Me.lblAvail.TabIndex = 3
        Me.lblAvail.Text = "A&vailable Items:"
        '
        'lstAvail
        '
        Me.lstAvail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstAvail.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstAvail, "This is a list of all available items in the specified type of group")
        Me.lstAvail.IntegralHeight = False
        Me.lstAvail.ItemHeight = 15
        Me.lstAvail.Location = New System.Drawing.Point(2, 141)
        Me.lstAvail.Margin = New System.Windows.Forms.Padding(2)
        Me.lstAvail.Name = "lstAvail"
        Me.TableLayoutPanel2.SetRowSpan(Me.lstAvail, 4)
        Me.lstAvail.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstAvail, True)
        Me.lstAvail.Size = New System.Drawing.Size(157, 226)
        Me.lstAvail.Sorted = True
        Me.lstAvail.TabIndex = 5
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.AutoSize = True
        Me.btnAdd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAdd.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnAdd, "Add the selected available items in the left list to the right list")
        Me.btnAdd.Location = New System.Drawing.Point(163, 141)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAdd.Name = "btnAdd"
        Me.HelpProvider1.SetShowHelp(Me.btnAdd, True)
        Me.btnAdd.Size = New System.Drawing.Size(68, 25)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "A&dd>"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'frmSupportGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(406, 418)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(413, 321)
        Me.Name = "frmSupportGroup"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Build Groups"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblInfo As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents cboGroup As ComboBox
    Friend WithEvents cboAvail As ComboBox
    Friend WithEvents lblGroup As Label
    Friend WithEvents lblAvail As Label
    Friend WithEvents lstGroup As ListBox
    Friend WithEvents lstAvail As ListBox
    Friend WithEvents btnRemove As Button
    Friend WithEvents btnAddAll As Button
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnRemoveAll As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents HelpProvider1 As HelpProvider
End Class
