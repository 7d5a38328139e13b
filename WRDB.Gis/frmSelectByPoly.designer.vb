<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSelectByPoly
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
        btnOK = New Button()
        btnCancel = New Button()
        TableLayoutPanel2 = New TableLayoutPanel()
        Label1 = New Label()
        Label2 = New Label()
        cboPolygonLayer = New ComboBox()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel2.SetColumnSpan(TableLayoutPanel1, 2)
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(btnOK, 0, 0)
        TableLayoutPanel1.Controls.Add(btnCancel, 1, 0)
        TableLayoutPanel1.Location = New Point(236, 120)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle())
        TableLayoutPanel1.Size = New Size(122, 31)
        TableLayoutPanel1.TabIndex = 3
        ' 
        ' btnOK
        ' 
        btnOK.Anchor = AnchorStyles.None
        btnOK.AutoSize = True
        btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnOK.Location = New Point(3, 3)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(57, 25)
        btnOK.TabIndex = 0
        btnOK.Text = "    OK    "
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.None
        btnCancel.AutoSize = True
        btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(66, 3)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(53, 25)
        btnCancel.TabIndex = 1
        btnCancel.Text = "Cancel"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(Label1, 0, 0)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 0, 2)
        TableLayoutPanel2.Controls.Add(Label2, 0, 1)
        TableLayoutPanel2.Controls.Add(cboPolygonLayer, 1, 1)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(8, 8)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 3
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(361, 154)
        TableLayoutPanel2.TabIndex = 0
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Label1.AutoEllipsis = True
        Label1.BackColor = SystemColors.Info
        Label1.BorderStyle = BorderStyle.Fixed3D
        TableLayoutPanel2.SetColumnSpan(Label1, 2)
        Label1.Location = New Point(3, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(355, 82)
        Label1.TabIndex = 0
        Label1.Text = "Grid cells will be selected wherever they are contained within any polygon on the specified layer."
        Label1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Left
        Label2.AutoSize = True
        Label2.Location = New Point(3, 89)
        Label2.Name = "Label2"
        Label2.Size = New Size(85, 15)
        Label2.TabIndex = 1
        Label2.Text = "Polygon &Layer:"
        ' 
        ' cboPolygonLayer
        ' 
        cboPolygonLayer.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboPolygonLayer.DropDownStyle = ComboBoxStyle.DropDownList
        cboPolygonLayer.FormattingEnabled = True
        cboPolygonLayer.Location = New Point(94, 85)
        cboPolygonLayer.Name = "cboPolygonLayer"
        cboPolygonLayer.Size = New Size(264, 23)
        cboPolygonLayer.TabIndex = 2
        ' 
        ' frmSelectByPoly
        ' 
        AcceptButton = btnOK
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        CancelButton = btnCancel
        ClientSize = New Size(377, 170)
        Controls.Add(TableLayoutPanel2)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmSelectByPoly"
        Padding = New Padding(8)
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Select Grid Cells by Polygon"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cboPolygonLayer As ComboBox
End Class
