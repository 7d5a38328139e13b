<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScreen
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboField = New System.Windows.Forms.ComboBox()
        Me.chkShowDetails = New System.Windows.Forms.CheckBox()
        Me.lblRegGroup = New System.Windows.Forms.Label()
        Me.cboRegGroup = New System.Windows.Forms.ComboBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel2.SetColumnSpan(Me.TableLayoutPanel1, 2)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(236, 101)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(122, 31)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.AutoSize = True
        Me.OK_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(57, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "    OK    "
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.AutoSize = True
        Me.Cancel_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(66, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(53, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cboField, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkShowDetails, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblRegGroup, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboRegGroup, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(361, 150)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Stations Table Summary &Field:"
        '
        'cboField
        '
        Me.cboField.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboField, "Select the field in the Stations table which will be used to create subtotals and" &
        " summaries.")
        Me.cboField.Items.AddRange(New Object() {"Station_ID", "Branch_ID", "HUC", "Reach_ID", "Station_Type", "Remarks", "Other", "WaterBodyType", "Basin_Name", "County_Name", "EcoRegion", "PlanRegion"})
        Me.cboField.Location = New System.Drawing.Point(173, 32)
        Me.cboField.Name = "cboField"
        Me.HelpProvider1.SetShowHelp(Me.cboField, True)
        Me.cboField.Size = New System.Drawing.Size(185, 23)
        Me.cboField.TabIndex = 3
        '
        'chkShowDetails
        '
        Me.chkShowDetails.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkShowDetails.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkShowDetails, 2)
        Me.HelpProvider1.SetHelpString(Me.chkShowDetails, "When checked, statistics for each station for which exceedances were found are pri" &
        "nted; otherwise will only print summaries.")
        Me.chkShowDetails.Location = New System.Drawing.Point(3, 61)
        Me.chkShowDetails.Name = "chkShowDetails"
        Me.HelpProvider1.SetShowHelp(Me.chkShowDetails, True)
        Me.chkShowDetails.Size = New System.Drawing.Size(280, 19)
        Me.chkShowDetails.TabIndex = 4
        Me.chkShowDetails.Text = "Show &detailed information for each exceedance."
        Me.chkShowDetails.UseVisualStyleBackColor = True
        '
        'lblRegGroup
        '
        Me.lblRegGroup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegGroup.AutoSize = True
        Me.lblRegGroup.Location = New System.Drawing.Point(3, 7)
        Me.lblRegGroup.Name = "lblRegGroup"
        Me.lblRegGroup.Size = New System.Drawing.Size(144, 15)
        Me.lblRegGroup.TabIndex = 0
        Me.lblRegGroup.Text = "&Criteria Regulatory Group:"
        Me.lblRegGroup.Visible = False
        '
        'cboRegGroup
        '
        Me.cboRegGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRegGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegGroup.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboRegGroup, "Select the name of the regulatory group defined in the Criteria support table to b" &
        "e used for determining criteria violations.")
        Me.cboRegGroup.Items.AddRange(New Object() {"Station_ID", "Branch_ID", "HUC", "Reach_ID", "Station_Type", "Remarks", "Other", "WaterBodyType", "Basin_Name", "County_Name", "EcoRegion", "PlanRegion"})
        Me.cboRegGroup.Location = New System.Drawing.Point(173, 3)
        Me.cboRegGroup.Name = "cboRegGroup"
        Me.HelpProvider1.SetShowHelp(Me.cboRegGroup, True)
        Me.cboRegGroup.Size = New System.Drawing.Size(185, 23)
        Me.cboRegGroup.TabIndex = 1
        Me.cboRegGroup.Visible = False
        '
        'frmScreen
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(377, 166)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScreen"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Screen-By Report Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents cboField As ComboBox
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents chkShowDetails As CheckBox
    Friend WithEvents lblRegGroup As Label
    Friend WithEvents cboRegGroup As ComboBox
End Class
