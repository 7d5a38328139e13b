<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamStats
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamStats))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRegGroup = New System.Windows.Forms.Label()
        Me.cboRegGroup = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboField = New System.Windows.Forms.ComboBox()
        Me.chkTabular = New System.Windows.Forms.CheckBox()
        Me.chkShowDetails = New System.Windows.Forms.CheckBox()
        Me.chkSuppressSummary = New System.Windows.Forms.CheckBox()
        Me.lblPercentiles = New System.Windows.Forms.Label()
        Me.cboPercentiles = New System.Windows.Forms.ComboBox()
        Me.lblNumObs = New System.Windows.Forms.Label()
        Me.txtNumObs = New System.Windows.Forms.TextBox()
        Me.lblAverages = New System.Windows.Forms.Label()
        Me.cboAverages = New System.Windows.Forms.ComboBox()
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
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(236, 244)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(122, 31)
        Me.TableLayoutPanel1.TabIndex = 13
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
        Me.btnCancel.Location = New System.Drawing.Point(66, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(53, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblRegGroup, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.cboRegGroup, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboField, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkTabular, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkShowDetails, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.chkSuppressSummary, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPercentiles, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cboPercentiles, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblNumObs, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNumObs, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAverages, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cboAverages, 1, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(361, 299)
        Me.TableLayoutPanel2.TabIndex = 0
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
        '
        'cboRegGroup
        '
        Me.cboRegGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRegGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegGroup.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboRegGroup, "Select the name of the regulatory group defined in the Criteria support table to " &
        "be used for determining criteria violations.")
        Me.cboRegGroup.Items.AddRange(New Object() {"Station_ID", "Branch_ID", "HUC", "Reach_ID", "Station_Type", "Remarks", "Other", "WaterBodyType", "Basin_Name", "County_Name", "EcoRegion", "PlanRegion"})
        Me.cboRegGroup.Location = New System.Drawing.Point(180, 3)
        Me.cboRegGroup.Name = "cboRegGroup"
        Me.HelpProvider1.SetShowHelp(Me.cboRegGroup, True)
        Me.cboRegGroup.Size = New System.Drawing.Size(178, 23)
        Me.cboRegGroup.TabIndex = 1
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
        Me.cboField.Items.AddRange(New Object() {"Branch_ID", "HUC", "Reach_ID", "Station_Type", "Remarks", "Other", "WaterBodyType", "Basin_Name", "County_Name", "EcoRegion", "PlanRegion"})
        Me.cboField.Location = New System.Drawing.Point(180, 32)
        Me.cboField.Name = "cboField"
        Me.HelpProvider1.SetShowHelp(Me.cboField, True)
        Me.cboField.Size = New System.Drawing.Size(178, 23)
        Me.cboField.TabIndex = 3
        '
        'chkTabular
        '
        Me.chkTabular.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkTabular.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkTabular, 2)
        Me.HelpProvider1.SetHelpString(Me.chkTabular, resources.GetString("chkTabular.HelpString"))
        Me.chkTabular.Location = New System.Drawing.Point(3, 61)
        Me.chkTabular.Name = "chkTabular"
        Me.HelpProvider1.SetShowHelp(Me.chkTabular, True)
        Me.chkTabular.Size = New System.Drawing.Size(190, 19)
        Me.chkTabular.TabIndex = 4
        Me.chkTabular.Text = "Create report in &tabular format."
        Me.chkTabular.UseVisualStyleBackColor = True
        '
        'chkShowDetails
        '
        Me.chkShowDetails.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkShowDetails.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkShowDetails, 2)
        Me.HelpProvider1.SetHelpString(Me.chkShowDetails, "When checked, statistics for each station are printed; otherwise will only print " &
        "summaries.")
        Me.chkShowDetails.Location = New System.Drawing.Point(3, 86)
        Me.chkShowDetails.Name = "chkShowDetails"
        Me.HelpProvider1.SetShowHelp(Me.chkShowDetails, True)
        Me.chkShowDetails.Size = New System.Drawing.Size(254, 19)
        Me.chkShowDetails.TabIndex = 5
        Me.chkShowDetails.Text = "Show &detailed information for each station."
        Me.chkShowDetails.UseVisualStyleBackColor = True
        '
        'chkSuppressSummary
        '
        Me.chkSuppressSummary.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSuppressSummary.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkSuppressSummary, 2)
        Me.HelpProvider1.SetHelpString(Me.chkSuppressSummary, resources.GetString("chkSuppressSummary.HelpString"))
        Me.chkSuppressSummary.Location = New System.Drawing.Point(3, 111)
        Me.chkSuppressSummary.Name = "chkSuppressSummary"
        Me.HelpProvider1.SetShowHelp(Me.chkSuppressSummary, True)
        Me.chkSuppressSummary.Size = New System.Drawing.Size(302, 19)
        Me.chkSuppressSummary.TabIndex = 6
        Me.chkSuppressSummary.Text = "&Suppress display of summary row for single stations."
        Me.chkSuppressSummary.UseVisualStyleBackColor = True
        '
        'lblPercentiles
        '
        Me.lblPercentiles.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPercentiles.AutoSize = True
        Me.lblPercentiles.Location = New System.Drawing.Point(3, 169)
        Me.lblPercentiles.Name = "lblPercentiles"
        Me.lblPercentiles.Size = New System.Drawing.Size(147, 15)
        Me.lblPercentiles.TabIndex = 9
        Me.lblPercentiles.Text = "&Overall Percentiles Option:"
        '
        'cboPercentiles
        '
        Me.cboPercentiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPercentiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPercentiles.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPercentiles, resources.GetString("cboPercentiles.HelpString"))
        Me.cboPercentiles.Items.AddRange(New Object() {"Raw Data", "Summary Means", "Summary Medians", "Summary Geo Means"})
        Me.cboPercentiles.Location = New System.Drawing.Point(180, 165)
        Me.cboPercentiles.Name = "cboPercentiles"
        Me.HelpProvider1.SetShowHelp(Me.cboPercentiles, True)
        Me.cboPercentiles.Size = New System.Drawing.Size(178, 23)
        Me.cboPercentiles.TabIndex = 10
        '
        'lblNumObs
        '
        Me.lblNumObs.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumObs.AutoSize = True
        Me.lblNumObs.Location = New System.Drawing.Point(3, 198)
        Me.lblNumObs.Name = "lblNumObs"
        Me.lblNumObs.Size = New System.Drawing.Size(171, 15)
        Me.lblNumObs.TabIndex = 11
        Me.lblNumObs.Text = "&Minimum No. of Observations:"
        '
        'txtNumObs
        '
        Me.txtNumObs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtNumObs, "This is the minimum number of total observations within each summary field group i" &
        "n order for the summary field group to be included in the overall summary.")
        Me.txtNumObs.Location = New System.Drawing.Point(180, 194)
        Me.txtNumObs.Name = "txtNumObs"
        Me.HelpProvider1.SetShowHelp(Me.txtNumObs, True)
        Me.txtNumObs.Size = New System.Drawing.Size(178, 23)
        Me.txtNumObs.TabIndex = 12
        '
        'lblAverages
        '
        Me.lblAverages.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAverages.AutoSize = True
        Me.lblAverages.Location = New System.Drawing.Point(3, 140)
        Me.lblAverages.Name = "lblAverages"
        Me.lblAverages.Size = New System.Drawing.Size(138, 15)
        Me.lblAverages.TabIndex = 7
        Me.lblAverages.Text = "Overall &Averages Option:"
        '
        'cboAverages
        '
        Me.cboAverages.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAverages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAverages.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboAverages, resources.GetString("cboAverages.HelpString"))
        Me.cboAverages.Items.AddRange(New Object() {"No Overall Summary", "Raw Data", "Station Statistics", "Summary Field Statistics"})
        Me.cboAverages.Location = New System.Drawing.Point(180, 136)
        Me.cboAverages.Name = "cboAverages"
        Me.HelpProvider1.SetShowHelp(Me.cboAverages, True)
        Me.cboAverages.Size = New System.Drawing.Size(178, 23)
        Me.cboAverages.TabIndex = 8
        '
        'frmParamStats
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(377, 315)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParamStats"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parameter Statistics Report Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents cboField As ComboBox
    Friend WithEvents chkTabular As CheckBox
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents chkShowDetails As CheckBox
    Friend WithEvents chkSuppressSummary As CheckBox
    Friend WithEvents lblPercentiles As Label
    Friend WithEvents cboPercentiles As ComboBox
    Friend WithEvents lblNumObs As Label
    Friend WithEvents txtNumObs As TextBox
    Friend WithEvents lblAverages As Label
    Friend WithEvents cboAverages As ComboBox
    Friend WithEvents lblRegGroup As Label
    Friend WithEvents cboRegGroup As ComboBox
End Class
