<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectLayer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectLayer))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboLayerName = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboAttributeName = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tblVector = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboXParm = New System.Windows.Forms.ComboBox()
        Me.cboYParm = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudArrowLength = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboArrowColor = New WRDB.Controls.ColorPickerCombo()
        Me.chkVectors = New System.Windows.Forms.CheckBox()
        Me.cboLinkageType = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboDataField = New System.Windows.Forms.ComboBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tblVector.SuspendLayout()
        CType(Me.nudArrowLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(431, 398)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(122, 31)
        Me.TableLayoutPanel1.TabIndex = 11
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
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.AutoEllipsis = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblInfo, 2)
        Me.lblInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInfo.Location = New System.Drawing.Point(3, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(550, 127)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblInfo, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboLayerName, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cboAttributeName, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.tblVector, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.chkVectors, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cboLinkageType, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboDataField, 1, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(556, 432)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 134)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "&Layer Name:"
        '
        'cboLayerName
        '
        Me.cboLayerName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLayerName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayerName.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboLayerName, "Select the polygon layer to which you want to map your data. During animation, the" &
        " polygons colors will change to reflect the relative values found in the data fil" &
        "e.")
        Me.cboLayerName.Location = New System.Drawing.Point(101, 130)
        Me.cboLayerName.Name = "cboLayerName"
        Me.HelpProvider1.SetShowHelp(Me.cboLayerName, True)
        Me.cboLayerName.Size = New System.Drawing.Size(452, 23)
        Me.cboLayerName.Sorted = True
        Me.cboLayerName.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "A&ttribute Name:"
        '
        'cboAttributeName
        '
        Me.cboAttributeName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAttributeName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAttributeName.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboAttributeName, "Select which field in the shape file's attribute table is to be used to define ei" &
        "ther the Station ID or BMD Segment Number.")
        Me.cboAttributeName.Location = New System.Drawing.Point(101, 188)
        Me.cboAttributeName.Name = "cboAttributeName"
        Me.HelpProvider1.SetShowHelp(Me.cboAttributeName, True)
        Me.cboAttributeName.Size = New System.Drawing.Size(452, 23)
        Me.cboAttributeName.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 221)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Data &Field:"
        '
        'tblVector
        '
        Me.tblVector.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblVector.AutoSize = True
        Me.tblVector.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblVector.ColumnCount = 3
        Me.tblVector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblVector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblVector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblVector.Controls.Add(Me.Label6, 0, 0)
        Me.tblVector.Controls.Add(Me.Label7, 0, 1)
        Me.tblVector.Controls.Add(Me.cboXParm, 1, 0)
        Me.tblVector.Controls.Add(Me.cboYParm, 1, 1)
        Me.tblVector.Controls.Add(Me.Label5, 0, 2)
        Me.tblVector.Controls.Add(Me.nudArrowLength, 1, 2)
        Me.tblVector.Controls.Add(Me.Label8, 2, 2)
        Me.tblVector.Controls.Add(Me.Label9, 0, 3)
        Me.tblVector.Controls.Add(Me.cboArrowColor, 1, 3)
        Me.tblVector.Location = New System.Drawing.Point(101, 275)
        Me.tblVector.Name = "tblVector"
        Me.tblVector.RowCount = 4
        Me.tblVector.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblVector.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblVector.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblVector.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblVector.Size = New System.Drawing.Size(452, 117)
        Me.tblVector.TabIndex = 10
        Me.tblVector.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "&X Parameter:"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 15)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "&Y Parameter:"
        '
        'cboXParm
        '
        Me.cboXParm.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblVector.SetColumnSpan(Me.cboXParm, 2)
        Me.cboXParm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXParm.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboXParm, "This parameter contains the X component")
        Me.cboXParm.Location = New System.Drawing.Point(91, 3)
        Me.cboXParm.Name = "cboXParm"
        Me.HelpProvider1.SetShowHelp(Me.cboXParm, True)
        Me.cboXParm.Size = New System.Drawing.Size(358, 23)
        Me.cboXParm.TabIndex = 1
        '
        'cboYParm
        '
        Me.cboYParm.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblVector.SetColumnSpan(Me.cboYParm, 2)
        Me.cboYParm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYParm.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboYParm, "This parameter contains the Y component")
        Me.cboYParm.Location = New System.Drawing.Point(91, 32)
        Me.cboYParm.Name = "cboYParm"
        Me.HelpProvider1.SetShowHelp(Me.cboYParm, True)
        Me.cboYParm.Size = New System.Drawing.Size(358, 23)
        Me.cboYParm.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 15)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "&Arrow Length:"
        '
        'nudArrowLength
        '
        Me.HelpProvider1.SetHelpString(Me.nudArrowLength, resources.GetString("nudArrowLength.HelpString"))
        Me.nudArrowLength.Location = New System.Drawing.Point(91, 61)
        Me.nudArrowLength.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudArrowLength.Name = "nudArrowLength"
        Me.HelpProvider1.SetShowHelp(Me.nudArrowLength, True)
        Me.nudArrowLength.Size = New System.Drawing.Size(63, 23)
        Me.nudArrowLength.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(160, 65)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 15)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "(0=auto size)"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 94)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 15)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Arro&w Color:"
        '
        'cboArrowColor
        '
        Me.tblVector.SetColumnSpan(Me.cboArrowColor, 2)
        Me.cboArrowColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboArrowColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArrowColor.FormattingEnabled = True
        Me.cboArrowColor.Location = New System.Drawing.Point(91, 90)
        Me.cboArrowColor.Name = "cboArrowColor"
        Me.cboArrowColor.Size = New System.Drawing.Size(140, 24)
        Me.cboArrowColor.TabIndex = 8
        '
        'chkVectors
        '
        Me.chkVectors.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkVectors.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkVectors, 2)
        Me.HelpProvider1.SetHelpString(Me.chkVectors, "If checked, you must select the two fields that contain the X and Y components of" &
        " the vector you wish to plot. The X and Y values need to be referenced to true n" &
        "orth")
        Me.chkVectors.Location = New System.Drawing.Point(5, 248)
        Me.chkVectors.Margin = New System.Windows.Forms.Padding(5)
        Me.chkVectors.Name = "chkVectors"
        Me.HelpProvider1.SetShowHelp(Me.chkVectors, True)
        Me.chkVectors.Size = New System.Drawing.Size(392, 19)
        Me.chkVectors.TabIndex = 9
        Me.chkVectors.Text = "Display &vectors based on two fields representing X and Y components"
        Me.chkVectors.UseVisualStyleBackColor = True
        '
        'cboLinkageType
        '
        Me.cboLinkageType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLinkageType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLinkageType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboLinkageType, resources.GetString("cboLinkageType.HelpString"))
        Me.cboLinkageType.Location = New System.Drawing.Point(101, 159)
        Me.cboLinkageType.Name = "cboLinkageType"
        Me.HelpProvider1.SetShowHelp(Me.cboLinkageType, True)
        Me.cboLinkageType.Size = New System.Drawing.Size(452, 23)
        Me.cboLinkageType.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 163)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 15)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Linkage &Type:"
        '
        'cboDataField
        '
        Me.cboDataField.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDataField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataField.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboDataField, "Select which field in the data file will be mapped to the specified attribute.")
        Me.cboDataField.Location = New System.Drawing.Point(101, 217)
        Me.cboDataField.Name = "cboDataField"
        Me.HelpProvider1.SetShowHelp(Me.cboDataField, True)
        Me.cboDataField.Size = New System.Drawing.Size(452, 23)
        Me.cboDataField.Sorted = True
        Me.cboDataField.TabIndex = 8
        '
        'frmSelectLayer
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(572, 448)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectLayer"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GIS Layer Selector"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tblVector.ResumeLayout(False)
        Me.tblVector.PerformLayout()
        CType(Me.nudArrowLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents cboLayerName As Windows.Forms.ComboBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents cboAttributeName As Windows.Forms.ComboBox
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents cboLinkageType As Windows.Forms.ComboBox
    Friend WithEvents HelpProvider1 As Windows.Forms.HelpProvider
    Friend WithEvents tblVector As Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents cboXParm As Windows.Forms.ComboBox
    Friend WithEvents cboYParm As Windows.Forms.ComboBox
    Friend WithEvents chkVectors As Windows.Forms.CheckBox
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents nudArrowLength As Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents cboArrowColor As WRDB.Controls.ColorPickerCombo
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents cboDataField As Windows.Forms.ComboBox
End Class
