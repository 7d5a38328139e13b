<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCreateGrid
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
        chkEnableDynamicGrid = New CheckBox()
        lblLayerSource = New Label()
        cboLayerSource = New ComboBox()
        lblField = New Label()
        cboField = New ComboBox()
        optNumCells = New RadioButton()
        optCellSize = New RadioButton()
        txtGridSize = New TextBox()
        lblClipLayer = New Label()
        cboClipLayer = New ComboBox()
        chkSimplifyClipping = New CheckBox()
        btnOK = New Button()
        btnCancel = New Button()
        SuspendLayout()
        ' 
        ' chkEnableDynamicGrid
        ' 
        chkEnableDynamicGrid.AutoSize = True
        chkEnableDynamicGrid.Location = New Point(12, 12)
        chkEnableDynamicGrid.Name = "chkEnableDynamicGrid"
        chkEnableDynamicGrid.Text = "Show a grid interpolated from the station values at each time step"
        chkEnableDynamicGrid.Visible = False
        ' 
        ' lblLayerSource, cboLayerSource, lblField, cboField
        ' 
        lblLayerSource.AutoSize = True
        lblLayerSource.Location = New Point(12, 45)
        lblLayerSource.Name = "lblLayerSource"
        lblLayerSource.Text = "Source layer:"
        cboLayerSource.DropDownStyle = ComboBoxStyle.DropDownList
        cboLayerSource.Location = New Point(150, 42)
        cboLayerSource.Name = "cboLayerSource"
        cboLayerSource.Size = New Size(280, 23)
        lblField.AutoSize = True
        lblField.Location = New Point(12, 75)
        lblField.Name = "lblField"
        lblField.Text = "Field to interpolate:"
        cboField.DropDownStyle = ComboBoxStyle.DropDownList
        cboField.Location = New Point(150, 72)
        cboField.Name = "cboField"
        cboField.Size = New Size(280, 23)
        ' 
        ' optNumCells, optCellSize, txtGridSize
        ' 
        optNumCells.AutoSize = True
        optNumCells.Checked = True
        optNumCells.Location = New Point(12, 105)
        optNumCells.Name = "optNumCells"
        optNumCells.Text = "Number of cells across"
        optCellSize.AutoSize = True
        optCellSize.Location = New Point(12, 130)
        optCellSize.Name = "optCellSize"
        optCellSize.Text = "Cell size (map units)"
        txtGridSize.Location = New Point(200, 115)
        txtGridSize.Name = "txtGridSize"
        txtGridSize.Size = New Size(100, 23)
        ' 
        ' lblClipLayer, cboClipLayer, chkSimplifyClipping
        ' 
        lblClipLayer.AutoSize = True
        lblClipLayer.Location = New Point(12, 165)
        lblClipLayer.Name = "lblClipLayer"
        lblClipLayer.Text = "Clip with layer:"
        cboClipLayer.DropDownStyle = ComboBoxStyle.DropDownList
        cboClipLayer.Location = New Point(150, 162)
        cboClipLayer.Name = "cboClipLayer"
        cboClipLayer.Size = New Size(280, 23)
        chkSimplifyClipping.AutoSize = True
        chkSimplifyClipping.Location = New Point(150, 192)
        chkSimplifyClipping.Name = "chkSimplifyClipping"
        chkSimplifyClipping.Text = "Keep whole cells whose centers are inside"
        ' 
        ' btnOK, btnCancel
        ' 
        btnOK.Location = New Point(274, 225)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(75, 26)
        btnOK.Text = "OK"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(355, 225)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(75, 26)
        btnCancel.Text = "Cancel"
        ' 
        ' frmCreateGrid
        ' 
        AcceptButton = btnOK
        CancelButton = btnCancel
        ClientSize = New Size(444, 263)
        Controls.AddRange(New Control() {chkEnableDynamicGrid, lblLayerSource, cboLayerSource, lblField, cboField, optNumCells, optCellSize, txtGridSize, lblClipLayer, cboClipLayer, chkSimplifyClipping, btnOK, btnCancel})
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmCreateGrid"
        StartPosition = FormStartPosition.CenterParent
        Text = "Create Grid"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents chkEnableDynamicGrid As CheckBox
    Friend WithEvents lblLayerSource As Label
    Friend WithEvents cboLayerSource As ComboBox
    Friend WithEvents lblField As Label
    Friend WithEvents cboField As ComboBox
    Friend WithEvents optNumCells As RadioButton
    Friend WithEvents optCellSize As RadioButton
    Friend WithEvents txtGridSize As TextBox
    Friend WithEvents lblClipLayer As Label
    Friend WithEvents cboClipLayer As ComboBox
    Friend WithEvents chkSimplifyClipping As CheckBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
End Class
