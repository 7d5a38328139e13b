<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEditTable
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
        TableLayoutPanel1 = New TableLayoutPanel()
        lblFieldName = New Label()
        cboFieldName = New ComboBox()
        lblFieldType = New Label()
        lblFieldSize = New Label()
        cboFieldType = New ComboBox()
        txtFieldSize = New NumericUpDown()
        lblNewName = New Label()
        txtNewName = New TextBox()
        btnApply = New Button()
        btnClose = New Button()
        TableLayoutPanel1.SuspendLayout()
        CType(txtFieldSize, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 4
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(lblFieldName, 0, 0)
        TableLayoutPanel1.Controls.Add(cboFieldName, 1, 0)
        TableLayoutPanel1.Controls.Add(lblFieldType, 0, 2)
        TableLayoutPanel1.Controls.Add(lblFieldSize, 0, 3)
        TableLayoutPanel1.Controls.Add(cboFieldType, 1, 2)
        TableLayoutPanel1.Controls.Add(txtFieldSize, 1, 3)
        TableLayoutPanel1.Controls.Add(lblNewName, 0, 1)
        TableLayoutPanel1.Controls.Add(txtNewName, 1, 1)
        TableLayoutPanel1.Controls.Add(btnApply, 2, 4)
        TableLayoutPanel1.Controls.Add(btnClose, 3, 4)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(8, 8)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 5
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(319, 166)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' lblFieldName
        ' 
        lblFieldName.Anchor = AnchorStyles.Left
        lblFieldName.AutoSize = True
        lblFieldName.Location = New Point(3, 7)
        lblFieldName.Name = "lblFieldName"
        lblFieldName.Size = New Size(70, 15)
        lblFieldName.TabIndex = 0
        lblFieldName.Text = "Field &Name:"
        ' 
        ' cboFieldName
        ' 
        cboFieldName.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.SetColumnSpan(cboFieldName, 3)
        cboFieldName.DropDownStyle = ComboBoxStyle.DropDownList
        cboFieldName.FormattingEnabled = True
        cboFieldName.Location = New Point(79, 3)
        cboFieldName.Name = "cboFieldName"
        cboFieldName.Size = New Size(237, 23)
        cboFieldName.TabIndex = 1
        ' 
        ' lblFieldType
        ' 
        lblFieldType.Anchor = AnchorStyles.Left
        lblFieldType.AutoSize = True
        lblFieldType.Location = New Point(3, 65)
        lblFieldType.Name = "lblFieldType"
        lblFieldType.Size = New Size(62, 15)
        lblFieldType.TabIndex = 4
        lblFieldType.Text = "Field &Type:"
        ' 
        ' lblFieldSize
        ' 
        lblFieldSize.Anchor = AnchorStyles.Left
        lblFieldSize.AutoSize = True
        lblFieldSize.Location = New Point(3, 94)
        lblFieldSize.Name = "lblFieldSize"
        lblFieldSize.Size = New Size(58, 15)
        lblFieldSize.TabIndex = 6
        lblFieldSize.Text = "Field &Size:"
        ' 
        ' cboFieldType
        ' 
        cboFieldType.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.SetColumnSpan(cboFieldType, 3)
        cboFieldType.DropDownStyle = ComboBoxStyle.DropDownList
        cboFieldType.FormattingEnabled = True
        cboFieldType.Items.AddRange(New Object() {"String", "Integer", "Double"})
        cboFieldType.Location = New Point(79, 61)
        cboFieldType.Name = "cboFieldType"
        cboFieldType.Size = New Size(237, 23)
        cboFieldType.TabIndex = 5
        ' 
        ' txtFieldSize
        ' 
        txtFieldSize.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.SetColumnSpan(txtFieldSize, 3)
        txtFieldSize.Location = New Point(79, 90)
        txtFieldSize.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        txtFieldSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        txtFieldSize.Name = "txtFieldSize"
        txtFieldSize.Size = New Size(237, 23)
        txtFieldSize.TabIndex = 7
        txtFieldSize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        ' 
        ' lblNewName
        ' 
        lblNewName.Anchor = AnchorStyles.Left
        lblNewName.AutoSize = True
        lblNewName.Location = New Point(3, 36)
        lblNewName.Name = "lblNewName"
        lblNewName.Size = New Size(69, 15)
        lblNewName.TabIndex = 2
        lblNewName.Text = "Ne&w Name:"
        ' 
        ' txtNewName
        ' 
        txtNewName.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.SetColumnSpan(txtNewName, 3)
        txtNewName.Location = New Point(79, 32)
        txtNewName.MaxLength = 10
        txtNewName.Name = "txtNewName"
        txtNewName.Size = New Size(237, 23)
        txtNewName.TabIndex = 3
        txtNewName.WordWrap = False
        ' 
        ' btnApply
        ' 
        btnApply.Anchor = AnchorStyles.None
        btnApply.AutoSize = True
        btnApply.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnApply.Location = New Point(216, 128)
        btnApply.Name = "btnApply"
        btnApply.Size = New Size(48, 25)
        btnApply.TabIndex = 8
        btnApply.Text = "Apply"
        ' 
        ' btnClose
        ' 
        btnClose.Anchor = AnchorStyles.None
        btnClose.AutoSize = True
        btnClose.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnClose.DialogResult = DialogResult.Cancel
        btnClose.Location = New Point(270, 128)
        btnClose.Name = "btnClose"
        btnClose.Size = New Size(46, 25)
        btnClose.TabIndex = 9
        btnClose.Text = "Close"
        ' 
        ' frmEditTable
        ' 
        AcceptButton = btnApply
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = btnClose
        ClientSize = New Size(335, 182)
        Controls.Add(TableLayoutPanel1)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmEditTable"
        Padding = New Padding(8)
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "frmEditTable"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        CType(txtFieldSize, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblFieldName As Label
    Friend WithEvents cboFieldName As ComboBox
    Friend WithEvents lblFieldType As Label
    Friend WithEvents lblFieldSize As Label
    Friend WithEvents cboFieldType As ComboBox
    Friend WithEvents txtFieldSize As NumericUpDown
    Friend WithEvents lblNewName As Label
    Friend WithEvents txtNewName As TextBox
    Friend WithEvents btnApply As Button
    Friend WithEvents btnClose As Button
End Class
