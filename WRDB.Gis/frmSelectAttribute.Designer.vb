<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSelectAttribute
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        lblMode = New Label()
        cboMode = New ComboBox()
        lblFields = New Label()
        lstFields = New ListBox()
        lblValues = New Label()
        lstValues = New ListBox()
        lblExpression = New Label()
        txtExpression = New TextBox()
        lblCount = New Label()
        btnApply = New Button()
        btnClear = New Button()
        btnClose = New Button()
        SuspendLayout()
        ' 
        ' lblMode, cboMode
        ' 
        lblMode.AutoSize = True
        lblMode.Location = New Point(12, 15)
        lblMode.Name = "lblMode"
        lblMode.Text = "Method:"
        cboMode.DropDownStyle = ComboBoxStyle.DropDownList
        cboMode.Location = New Point(80, 12)
        cboMode.Name = "cboMode"
        cboMode.Size = New Size(300, 23)
        ' 
        ' lblFields, lstFields, lblValues, lstValues
        ' 
        lblFields.AutoSize = True
        lblFields.Location = New Point(12, 45)
        lblFields.Name = "lblFields"
        lblFields.Text = "Fields (double-click to add):"
        lstFields.Location = New Point(12, 65)
        lstFields.Name = "lstFields"
        lstFields.Size = New Size(200, 160)
        lblValues.AutoSize = True
        lblValues.Location = New Point(222, 45)
        lblValues.Name = "lblValues"
        lblValues.Text = "Values (double-click to add):"
        lstValues.Location = New Point(222, 65)
        lstValues.Name = "lstValues"
        lstValues.Size = New Size(200, 160)
        ' 
        ' lblExpression, txtExpression, lblCount
        ' 
        lblExpression.AutoSize = True
        lblExpression.Location = New Point(12, 235)
        lblExpression.Name = "lblExpression"
        lblExpression.Text = "Expression (for example [Field] = 'Text' AND [Value] > 2):"
        txtExpression.Location = New Point(12, 255)
        txtExpression.Multiline = True
        txtExpression.Name = "txtExpression"
        txtExpression.Size = New Size(410, 60)
        lblCount.AutoSize = True
        lblCount.Location = New Point(12, 325)
        lblCount.Name = "lblCount"
        lblCount.Text = ""
        ' 
        ' btnApply, btnClear, btnClose
        ' 
        btnApply.Location = New Point(185, 350)
        btnApply.Name = "btnApply"
        btnApply.Size = New Size(75, 26)
        btnApply.Text = "Apply"
        btnClear.Location = New Point(266, 350)
        btnClear.Name = "btnClear"
        btnClear.Size = New Size(75, 26)
        btnClear.Text = "Clear"
        btnClose.DialogResult = DialogResult.Cancel
        btnClose.Location = New Point(347, 350)
        btnClose.Name = "btnClose"
        btnClose.Size = New Size(75, 26)
        btnClose.Text = "Close"
        ' 
        ' frmSelectAttribute
        ' 
        AcceptButton = btnApply
        CancelButton = btnClose
        ClientSize = New Size(436, 388)
        Controls.AddRange(New Control() {lblMode, cboMode, lblFields, lstFields, lblValues, lstValues, lblExpression, txtExpression, lblCount, btnApply, btnClear, btnClose})
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmSelectAttribute"
        StartPosition = FormStartPosition.CenterParent
        Text = "Select by Attribute"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblMode As Label
    Friend WithEvents cboMode As ComboBox
    Friend WithEvents lblFields As Label
    Friend WithEvents lstFields As ListBox
    Friend WithEvents lblValues As Label
    Friend WithEvents lstValues As ListBox
    Friend WithEvents lblExpression As Label
    Friend WithEvents txtExpression As TextBox
    Friend WithEvents lblCount As Label
    Friend WithEvents btnApply As Button
    Friend WithEvents btnClear As Button
    Friend WithEvents btnClose As Button
End Class
